' Keeps one DataLayer.CLS_Message per instance and routes every read, delete and save through it,
' with ConnectionString forwarding straight to that object so both always use the same connection.
' Save runs ConfigurationIsValid before writing, and that check can change the caller's object
' before the insert or update. SendNotificationEmail looks up the destination user through a new
' CLS_User given this instance's connection string, then sends through
' EVRERA.BusinessLayer.CLS_Email. SendByMail sends mail directly and never touches the data layer.
Imports LORVAVEX.MINETRA.CoreFoundation.DORVOVIK.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.DORVOVIK.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects

Namespace DORVOVIK.BusinessLayer
Public Class CLS_Message

	''' <summary>
	''' Each instance owns its own data layer object, so a connection string set on one CLS_Message
	''' does not affect any other instance.
	''' </summary>
	Private Property DataLayer As DataLayer.CLS_Message = New DataLayer.CLS_Message

	''' <summary>
	''' Stores nothing itself; reading or writing it reads or writes the data layer's value.
	''' </summary>
	Public Property ConnectionString As String
		Get
			Return DataLayer.ConnectionString
		End Get
		Set(value As String)
			DataLayer.ConnectionString = value
		End Set
	End Property

#Region "Methods"

	Public Function GetNewMessageCount(ByVal UserId As Integer) As Integer
		Return DataLayer.GetNewMessageCount(UserId)
	End Function

	Public Function GetNewFlagsCount(ByVal UserId As Integer) As Integer
		Return DataLayer.GetNewFlagsCount(UserId)
	End Function

	Public Function GetNewFlags(ByVal UserId As Integer) As System.Collections.Generic.List(Of CLS_MessageInfo)
		Return DataLayer.GetNewFlags(UserId)
	End Function

	Public Function GetMessage(ByVal Id As Integer) As CLS_MessageInfo
		Return DataLayer.GetMessage(Id)
	End Function

	Public Function GetAllMessageByUser(UserId As Integer) As DataTable
		Return DataLayer.GetAllMessageByUser(UserId)
  End Function

	Public Function GetAllFlagsByUser(UserId As Integer) As DataTable
		Return DataLayer.GetAllFlagsByUser(UserId)
  End Function

  ''' <summary>
  ''' Returns the stored message Id, or the Integer default 0 when Insert returns 0 or less.
  ''' ConfigurationIsValid never returns False; it either returns True or throws. Example: a new
  ''' message with Id 0 and NeedReadConfirmation set, where Insert returns 57, ends with Id 57 and
  ''' IdConfirmationMessage 57, and Save returns 57.
  ''' </summary>
  Public Function Save(ByVal MessageInfo As CLS_MessageInfo) As Integer
    If Not IsNothing(MessageInfo) Then
      If ConfigurationIsValid(MessageInfo) Then
        ' An Id of 0 marks a message that has never been stored.
        If MessageInfo.Id = 0 Then
          Dim N = DataLayer.Insert(MessageInfo)
          If N > 0 Then
            ' The new Id only exists after Insert returns, so a message that confirms itself needs
            ' a second write to store its own Id as IdConfirmationMessage.
            If MessageInfo.NeedReadConfirmation Then
              MessageInfo.Id = N
              MessageInfo.IdConfirmationMessage = N
              DataLayer.Update(MessageInfo)
            End If

            Return N
          End If
        Else
          ' The result of Update is ignored; the caller gets back the Id it passed in.
          DataLayer.Update(MessageInfo)

          Return MessageInfo.Id
        End If
      End If
    Else
      Throw New System.Exception("EXCEPCION_INFO_VACIO")
    End If
  End Function

	''' <summary>
	''' Returns True only after a mail is sent. It returns False, the Boolean default, if
	''' DestinationId is 0 or less, no user is found, the address fails validation or the user has
	''' UseMail off. SmtpLogin is passed twice, as the login and as the sender address.
	''' </summary>
	Public Function SendNotificationEmail(ByVal FlagInfo As CLS_MessageInfo, ByVal EstuderConfigurationInfo As CLS_EstuderConfigurationInfo) As Boolean
		If (IsNothing(FlagInfo)) Then Throw New ArgumentNullException("El argumento 'FlagInfo' no puede ser nulo.")
    If (IsNothing(EstuderConfigurationInfo)) Then Throw New Exception("No se envió ninguna configuración del Sistema Estuder.")

    If (FlagInfo.DestinationId > 0) Then
      ' The lookup uses this instance's connection string, so the user is read from the same
      ' database as the messages.
      Dim UserInfo As CLS_UserInfo = (New CLS_User With {.ConnectionString = Me.ConnectionString}).GetEntityObject(FlagInfo.DestinationId)

    	If Not IsNothing(UserInfo) Then
	      If EVRERA.BusinessLayer.CLS_Email.IsValidEmailAddress(UserInfo.Email) AndAlso UserInfo.UseMail Then
          EVRERA.BusinessLayer.CLS_Email.SendNotificationEmail(EstuderConfigurationInfo.SmtpServer, EstuderConfigurationInfo.SmtpPort, EstuderConfigurationInfo.SmtpLogin, EstuderConfigurationInfo.SmtpPass, EstuderConfigurationInfo.SmtpSSL,
                      EstuderConfigurationInfo.SmtpLogin, UserInfo.Email, FlagInfo.ScheduleCode, FlagInfo.Asunto, FlagInfo.Message, FlagInfo.InitialDate, FlagInfo.FinalDate, FlagInfo.Ubicacion)
          Return True
        End If
      End If
    End If
  End Function

  Public Function FindBy(ByVal MessageInfo As CLS_MessageInfo) As System.Collections.Generic.List(Of CLS_MessageInfo)
    Return DataLayer.FindBy(MessageInfo)
  End Function

  ''' <summary>
  ''' Returns True or throws; it never returns False. Message-type entries need HTMLField and
  ''' Asunto, and all other types need Message. Flag-type entries also need both dates on or after 1
  ''' January 1950. The caller's FinalDate may be rewritten.
  ''' </summary>
  Public Function ConfigurationIsValid(ByVal MessageInfo As CLS_MessageInfo) As Boolean
    Try
      If IsNothing(MessageInfo) = False Then
        With MessageInfo
          If .DestinationId <= 0 Then Throw New System.Exception("EXCEPCION_INVALIDO_DESTINO")
          If .MessageType = CLS_MessageInfo.eMessageType.Message Then
            If String.IsNullOrEmpty(.HTMLField) Then Throw New System.Exception("EXCEPCION_INVALIDO_BANDERAS")
            If String.IsNullOrEmpty(.Asunto) Then Throw New System.Exception("EXCEPCION_INVALIDO_ASUNTO")
          Else
            If String.IsNullOrEmpty(.Message) Then Throw New System.Exception("EXCEPCION_INVALIDO_MENSAJE")
          End If

          If .SenderId <= 0 Then Throw New System.Exception("EXCEPCION_INVALIDO_REMITENTE")
          If String.IsNullOrEmpty(.SenderName) Then Throw New System.Exception("EXCEPCION_INVALIDO_NOMBREREMITENTE")
          If .MessageType = CLS_MessageInfo.eMessageType.Flag Then
            If (.InitialDate < #1/1/1950#) Then Throw New System.Exception("EXCEPCION_INVALIDO_FECHAINIVACIO")
            If (.FinalDate < #1/1/1950#) Then Throw New System.Exception("EXCEPCION_INVALIDO_FECHAFINVACIO")

            ' Repairs a reversed range instead of rejecting it. Example: InitialDate 10:00 and
            ' FinalDate 09:00 give a FinalDate of 10:30.
            If .InitialDate > .FinalDate Then .FinalDate = .InitialDate.AddMinutes(30)
          End If

          Return True
        End With
      Else
        Throw New System.Exception("EXCEPCION_INFO_VACIO")
      End If
    Catch ex As System.Exception
      Dim M = String.Format("EXCEPCION: {0}", ex.Message)
      Console.WriteLine(M)
      Throw New System.Exception(M)
    End Try
  End Function

  Public Function Delete(ByVal MessageId As Integer) As Integer
    Return DataLayer.Delete(MessageId)
  End Function

  Public Function GetFlagsByUser(ByVal UserId As Integer) As System.Collections.Generic.List(Of CLS_MessageInfo)
    Return DataLayer.GetFlagsByUser(UserId)
  End Function

  Public Function GetAllSendedMessageByUser(ByVal SenderId As Integer) As DataTable
    Return DataLayer.GetAllSendedMessageByUser(SenderId)
  End Function

  Public Function SetNotReaded(ByVal Id As Integer) As Integer
    Return DataLayer.SetNotReaded(Id)
  End Function

  Public Sub DeleteAllMessage()
    DataLayer.DeleteAllMessage()
  End Sub

  Public Function DeleteSendedMail(ByVal Id As Integer) As Integer
    Return DataLayer.DeleteSendedMail(Id)
  End Function

#End Region

#Region "Email"

  ''' <summary>
  ''' SmtpPort is converted with CInt, so a non-numeric port fails before sending. Every failure is
  ''' rethrown as a plain Exception that keeps only the message, so the function returns True or
  ''' throws and never returns False.
  ''' </summary>
  Public Function SendByMail(ByVal SmtpServer As String, ByVal SmtpPort As String, ByVal SmtpLogin As String, ByVal SmtpPass As String, ByVal StrFrom As String, ByVal DisplayNameFrom As String,
                             ByVal StrTo As System.Collections.Generic.List(Of String), ByVal StrSubject As String, ByVal StrMessage As String, ByVal HighPriority As Boolean, ByVal UseHTML As Boolean,
                             ByVal AttachFileList As System.Collections.Generic.List(Of String), ByVal EnableSSL As Boolean) As Boolean
    Try
      EVRERA.BusinessLayer.CLS_Email.SendEmailMessage(SmtpServer, CInt(SmtpPort), SmtpLogin, SmtpPass, StrFrom, DisplayNameFrom, StrTo, StrSubject, StrMessage, HighPriority, UseHTML, AttachFileList, EnableSSL)
      Return True
    Catch ex As Exception
      Throw New Exception(ex.Message)
    End Try
  End Function

#End Region

End Class
End Namespace

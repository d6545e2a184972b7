' Keeps one DataLayer.CLS_Permission per instance and forwards lookups, saves and
' system-permission creation to it. ConnectionString reads and writes the data layer's own value.
' Permissions can be fetched by Id, or by a SystemId and Index pair.
Imports LORVAVEX.MINETRA.CoreFoundation.DORVOVIK.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.DORVOVIK.DataLayer

Namespace DORVOVIK.BusinessLayer
Public Class CLS_Permission

	Private Property DataLayer As DataLayer.CLS_Permission = New DataLayer.CLS_Permission

	Public Property ConnectionString As String
		Get
			Return DataLayer.ConnectionString
		End Get
		Set(value As String)
			DataLayer.ConnectionString = value
		End Set
	End Property

#Region "Methods"

  Public Function GetEntityObject(ByVal Id As Integer) As CLS_PermissionInfo
    Return DataLayer.GetEntityObject(Id)
  End Function

  Public Function GetEntityObject(ByVal SystemId As Integer, ByVal Index As Integer) As CLS_PermissionInfo
    Return DataLayer.GetEntityObject(SystemId, Index)
  End Function

	''' <summary>
	''' An Id of 0 sends the object to Insert; any other Id sends it to Update. Either way the
	''' return value is whatever that data call returns. A null argument, or any failure in the data
	''' layer, reaches the caller as a plain Exception whose message is prefixed "EXCEPCION: ", and
	''' the same text is written to the console.
	''' </summary>
	Public Function Save(ByVal PermissionInfo As CLS_PermissionInfo) As Integer
    Try
      If Not IsNothing(PermissionInfo) Then
        If PermissionInfo.Id = 0 Then
          Return DataLayer.Insert(PermissionInfo)
        Else
          Return DataLayer.Update(PermissionInfo)
        End If
      Else
        Throw New System.Exception("EXCEPCION_INFO_VACIO")
      End If
    Catch ex As System.Exception
      Dim M = String.Format("EXCEPCION: {0}", ex.Message)
      Console.WriteLine(M)
      Throw New System.Exception(M)
    End Try
  End Function

  ''' <summary>
  ''' All four values go to the data layer unchanged, with no validation here.
  ''' </summary>
  Public Function CreateSystemPermission(ByVal SystemId As Integer, ByVal Index As Integer, ByVal Description As String, ByVal UserDefault As Boolean) As Integer
    Return DataLayer.CreateSystemPermission(SystemId, Index, Description, UserDefault)
  End Function

#End Region

End Class
End Namespace

' Resolves an eVariable member to a live value, read mostly from the shared gUsuario object. The
' result comes back as Object, so callers must cast it to the expected type.
Imports LORVAVEX.EVRERA.GLOBAL

Namespace Common.EntityObjects

  Public Class CLS_EnvironmentVariables

#Region "Campos Tabla"
    ''' <summary>
    ''' Only the user entries and FechaActual have a case in GetEnvironmentVariableValue.
    ''' </summary>
    Public Enum eVariable
      None
      ' Datos de Usuario
      Usuario
      Contraseña
      FechaActual
      NombreDelUsuario
      InicialesDelUsuario
      InicialesYSusSubordinados
      LoginYSusSubordinados
      ' Datos del Sistema
      MesProcesoSinf
      AnioProcesoSinf
      ' Datos del Proyecto (variables del proyecto)
      MINETRA_ProjectCode
      MINETRA_ProjectName

    End Enum

#End Region

#Region "Constructores"

#End Region

#Region "Propiedades"

#End Region

#Region "Método GetEnvironmentVariableValue"

    ''' <summary>
    ''' For None, MesProcesoSinf, AnioProcesoSinf and both MINETRA_ entries, the Case Else branch
    ''' returns Nothing.
    ''' </summary>
    Shared Function GetEnvironmentVariableValue(ByVal Variable As eVariable) As Object
      Try
        Select Case Variable
          Case eVariable.Usuario
            Return gUsuario.Login

          Case eVariable.Contraseña
            Return gUsuario.Password

          Case eVariable.FechaActual
            ' Read at each call, so two calls can return different times.
            Return Date.Now

          Case eVariable.NombreDelUsuario
            Return gUsuario.Nombre

          Case eVariable.InicialesDelUsuario
            Return gUsuario.Iniciales

          Case eVariable.InicialesYSusSubordinados
            ' The current user is passed to its own method to build the combined value.
            Return gUsuario.GetInicialesYSusSubordinados(gUsuario)

          Case eVariable.LoginYSusSubordinados
            Return gUsuario.GetLoginYSusSubordinados(gUsuario)

          Case Else
            Return Nothing
        End Select
      Catch ex As Exception
        ' Any failure is written to the console, then rethrown as a new Exception holding only
        ' this prefixed message, without the original as its inner exception.
        Dim msg As String = String.Format("GetEnvironmentVariableValue: {0}", ex.Message)
        Console.WriteLine(msg)
        Throw New Exception(msg)
      End Try

    End Function

#End Region

  End Class

End Namespace

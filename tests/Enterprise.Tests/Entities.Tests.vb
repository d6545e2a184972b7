Imports LORVAVEX.EVRERA
Imports LORVAVEX.EVRERA.Classes
Imports LORVAVEX.MINETRA.CoreFoundation.Common.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.Common.EntityObjects.CLS_EnvironmentVariables
Imports LORVAVEX.MINETRA.CoreFoundation.eBook
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.DefaultBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.Interfaces

''' <summary>The rules of 007's entity objects that the business layers and forms rest on.</summary>
Public Class EntitiesTests

    <Fact>
    Public Sub CompaniaRfc_ReadsWithoutSpacesTabsAndCarriageReturns()
        ' The expected value has no whitespace left anywhere, so the leading space, the tab, the
        ' lone carriage return and the trailing vbCrLf pair are all gone. The 12 characters
        ' "AAA010101AAA" remain.
        Dim compania As New CLS_CompaniaInfo() With {.Rfc = " AAA" & vbTab & "010101" & vbCr & "AAA " & vbCrLf}
        Assert.Equal("AAA010101AAA", compania.Rfc)
        ' Nothing is kept as Nothing rather than becoming an empty string, so code that reads Rfc
        ' must still check for null.
        compania.Rfc = Nothing
        Assert.Null(compania.Rfc)
    End Sub

    <Fact>
    Public Sub TemplateFields_AreOneFieldByNameIgnoringCase_WithUpperCaseType()
        ' Equality goes by FieldName, ignoring case. "Total" and "TOTAL" count as one field even
        ' though their descriptions differ, and Assert.Contains on the list relies on that Equals.
        Dim total As New CLS_TemplateFieldInfo() With {.FieldName = "Total", .Description = "first"}
        Dim fields As New List(Of CLS_TemplateFieldInfo) From {total}
        Assert.Contains(New CLS_TemplateFieldInfo() With {.FieldName = "TOTAL", .Description = "second"}, fields)
        Assert.DoesNotContain(New CLS_TemplateFieldInfo() With {.FieldName = "Subtotal"}, fields)
        ' Comparing with Nothing returns False instead of throwing.
        Assert.False(total.Equals(CType(Nothing, CLS_TemplateFieldInfo)))

        ' FieldType is reached through the iField interface. Unset, it reads as String.Empty; a
        ' set value is trimmed and upper-cased, so " text " reads back as "TEXT".
        Dim field As iField = total
        Assert.Equal(String.Empty, field.FieldType)
        field.FieldType = " text "
        Assert.Equal("TEXT", field.FieldType)
    End Sub

    <Fact>
    Public Sub EnvironmentVariables_ResolveFromTheSessionUser_AndFailWithoutOne()
        ' The session user is shared global state, so it is saved here and restored in Finally,
        ' and later tests see the user they expect.
        Dim previous As CLS_USUARIO = [GLOBAL].gUsuario
        Try
            [GLOBAL].gUsuario = New CLS_USUARIO() With {.Login = "ana", .Nombre = "Ana Ruiz", .Iniciales = "AR", .Password = "s3creto"}
            Assert.Equal("ana", GetEnvironmentVariableValue(eVariable.Usuario))
            Assert.Equal("s3creto", GetEnvironmentVariableValue(eVariable.Contraseña))
            Assert.Equal("Ana Ruiz", GetEnvironmentVariableValue(eVariable.NombreDelUsuario))
            Assert.Equal("AR", GetEnvironmentVariableValue(eVariable.InicialesDelUsuario))
            Dim before As Date = Date.Now
            ' The date is taken inside the call, so it must fall between the time read just before
            ' it and the time read just after it.
            Assert.InRange(CDate(GetEnvironmentVariableValue(eVariable.FechaActual)), before, Date.Now)
            ' These two variables give Nothing even though a session user is set.
            Assert.Null(GetEnvironmentVariableValue(eVariable.None))
            Assert.Null(GetEnvironmentVariableValue(eVariable.MesProcesoSinf))

            ' A new appointment is assigned to, and supervised by, the session user.
            Dim appointment As New CLS_ScheduleAppointmentInfo()
            ' The constructor reads the session user, so the appointment must be built while
            ' gUsuario is set.
            Assert.Equal("ana", appointment.AssignedUser)
            Assert.Equal("ana", appointment.Supervisor)

            [GLOBAL].gUsuario = Nothing
            ' With no session user, resolving a user variable throws a plain Exception whose
            ' message starts with the method name.
            Dim failure As Exception = Assert.Throws(Of Exception)(Function() GetEnvironmentVariableValue(eVariable.Usuario))
            Assert.StartsWith("GetEnvironmentVariableValue: ", failure.Message)
        Finally
            [GLOBAL].gUsuario = previous
        End Try
    End Sub

    <Fact>
    Public Sub SpecialEventTypesTable_ListsEveryEventType_WithItsValueAsId()
        ' The table has one row per eEventType member, with the member's name in the EventName
        ' column and its numeric value in Id. Parsing the name back must give the same number.
        Dim table As DataTable = BookSpecialEventInfo.GetAvailableEventTypesTable()
        Assert.Equal([Enum].GetValues(GetType(BookSpecialEventInfo.eEventType)).Length, table.Rows.Count)
        For Each row As DataRow In table.Rows
            Dim eventType = [Enum].Parse(GetType(BookSpecialEventInfo.eEventType), CStr(row(eLibConst.DatabaseFields.SpecialEvents.EventName)))
            Assert.Equal(CLng(eventType), CLng(row("Id")))
        Next
    End Sub

    <Fact>
    Public Sub RefreshTimes_StayWithinADay_AndScheduleDataSourcesNeverReadNothing()
        Dim integrator As New CLS_IntegratorConfig_Info() With {.RefreshDataTime = 2000}
        ' Refresh times are clamped to 0..1440, so 2000 reads back as 1440 here and -5 reads back
        ' as 0 below.
        Assert.Equal(1440, integrator.RefreshDataTime)
        Dim schedules As New CLS_eSchedulesConfig_Info() With {.RefreshDataTime = -5}
        Assert.Equal(0, schedules.RefreshDataTime)

        ' An unset data source reads as empty, never as Nothing. A whitespace-only value also
        ' reads as empty, but any other value keeps its spaces.
        Assert.Equal(String.Empty, schedules.AppointmentDataSource)
        schedules.ResourceDataSource = "   "
        Assert.Equal(String.Empty, schedules.ResourceDataSource)
        schedules.AppointmentDataSource = " citas "
        Assert.Equal(" citas ", schedules.AppointmentDataSource)
    End Sub

End Class

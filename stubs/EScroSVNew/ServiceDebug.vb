' Part of the stand-in for the EScroSVNew framework library (not available here).

''' <summary>
''' Collects a service's debug trace per patient (trigger, criteria, events) and writes it into the
''' Debug table on request.
''' </summary>
Public Class ServiceDebug

    ''' <summary>One trigger of a patient and the criteria checked for it.</summary>
    Public Class DebugPatient
        Friend ReadOnly PatientKey As String
        Friend ReadOnly StartDate As Date
        Friend ReadOnly ReadCode As String
        Friend ReadOnly StopDate As Date
        Friend ReadOnly StopReadCode As String
        Friend ReadOnly Criteria As New List(Of debugCriteria)

        Friend Sub New(ByVal patientKey As String, ByVal startDate As Date, ByVal readCode As String, ByVal stopDate As Date, ByVal stopReadCode As String)
            Me.PatientKey = patientKey
            Me.StartDate = startDate
            Me.ReadCode = readCode
            Me.StopDate = stopDate
            Me.StopReadCode = stopReadCode
        End Sub

        ''' <summary>Starts a criterion; query is the filter text, shown for information.</summary>
        Public Function newCriteria(ByVal name As String, Optional ByVal query As String = "") As debugCriteria
            Dim c As New debugCriteria(name, query)
            Criteria.Add(c)
            Return c
        End Function
    End Class

    ''' <summary>One criterion: its verdict and the candidate events looked at.</summary>
    Public Class debugCriteria
        Friend ReadOnly Name As String
        Friend ReadOnly Query As String
        Friend ReadOnly Events As New List(Of DebugEvent)

        Public Property passed As Boolean = False

        Friend Sub New(ByVal name As String, ByVal query As String)
            Me.Name = If(name, "")
            Me.Query = If(query, "")
        End Sub

        ''' <summary>
        ''' Records one candidate event. ReadCode, Value and Source may be data row items:
        ''' Nothing and DBNull are taken as "".
        ''' </summary>
        Public Sub addEvent(ByVal ReadCode As Object, ByVal EventDate As Date, Optional ByVal Value As Object = "", Optional ByVal Source As Object = "", Optional ByVal Result As String = "")
            Events.Add(New DebugEvent With {.ReadCode = AsText(ReadCode), .EventDate = EventDate, .Value = AsText(Value), .Source = AsText(Source), .Result = If(Result, "")})
        End Sub
    End Class

    Friend Class DebugEvent
        Public ReadCode As String
        Public EventDate As Date
        Public Value As String
        Public Source As String
        Public Result As String
    End Class

    Private ReadOnly _serviceName As String
    Private ReadOnly _patients As New List(Of DebugPatient)

    Public Sub New(ByVal serviceName As String)
        _serviceName = If(serviceName, "")
    End Sub

    ''' <summary>Starts the trace of one trigger of a patient.</summary>
    Public Function addPatient(ByVal PatientKey As String, ByVal StartDate As Date, ByVal ReadCode As String, Optional ByVal StopDate As Date = Nothing, Optional ByVal StopReadCode As String = "") As DebugPatient
        Dim p As New DebugPatient(If(PatientKey, ""), StartDate, If(ReadCode, ""), StopDate, If(StopReadCode, ""))
        _patients.Add(p)
        Return p
    End Function

    ''' <summary>
    ''' Writes everything collected for the patient into the Debug table (one row per event; a
    ''' criterion without events gives one row with empty event columns), then forgets the patient.
    ''' clearFirst empties the table before writing.
    ''' </summary>
    Public Sub fillTable(ByVal PatientKey As String, ByVal table As DataTable, Optional ByVal clearFirst As Boolean = False)
        If table Is Nothing Then Return
        If clearFirst Then table.Clear()
        Dim key As String = If(PatientKey, "")
        For Each p As DebugPatient In _patients.Where(Function(x) x.PatientKey = key).ToList()
            If p.Criteria.Count = 0 Then
                table.Rows.Add(NewRow(table, p, Nothing, Nothing))
            End If
            For Each c As debugCriteria In p.Criteria
                If c.Events.Count = 0 Then
                    table.Rows.Add(NewRow(table, p, c, Nothing))
                End If
                For Each e As DebugEvent In c.Events
                    table.Rows.Add(NewRow(table, p, c, e))
                Next
            Next
        Next
        _patients.RemoveAll(Function(x) x.PatientKey = key)
    End Sub

    Private Function NewRow(ByVal table As DataTable, ByVal p As DebugPatient, ByVal c As debugCriteria, ByVal e As DebugEvent) As DataRow
        Dim row As DataRow = table.NewRow()
        SetValue(row, "Service", _serviceName)
        SetValue(row, "PatientKey", p.PatientKey)
        SetValue(row, "TriggerDate", DateOrNull(p.StartDate))
        SetValue(row, "TriggerCode", p.ReadCode)
        SetValue(row, "StopDate", DateOrNull(p.StopDate))
        SetValue(row, "StopCode", p.StopReadCode)
        If c IsNot Nothing Then
            SetValue(row, "Criteria", c.Name)
            SetValue(row, "Query", c.Query)
            SetValue(row, "Passed", c.passed)
        End If
        If e IsNot Nothing Then
            SetValue(row, "ReadCode", e.ReadCode)
            SetValue(row, "EventDate", DateOrNull(e.EventDate))
            SetValue(row, "Value", e.Value)
            SetValue(row, "Source", e.Source)
            SetValue(row, "Result", e.Result)
        End If
        Return row
    End Function

    ''' <summary>Sets the column if the table has it.</summary>
    Private Shared Sub SetValue(ByVal row As DataRow, ByVal column As String, ByVal value As Object)
        If row.Table.Columns.Contains(column) Then row(column) = value
    End Sub

    Private Shared Function DateOrNull(ByVal d As Date) As Object
        If d = Nothing Then Return DBNull.Value
        Return d
    End Function

    Private Shared Function AsText(ByVal value As Object) As String
        If value Is Nothing OrElse Convert.IsDBNull(value) Then Return ""
        Return value.ToString()
    End Function
End Class

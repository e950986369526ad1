' Part of the stand-in for the EScroSVNew framework library (not available here).

''' <summary>
''' The main data cache: a small typed DataSet. Read codes are case-sensitive ("9k1.." is not
''' "9K1.."), so the DataSet is CaseSensitive. No two tables or columns differ only by case, so the
''' callers' mixed-case lookups ("readcode", "BNFcode", "patientkey") find them.
''' </summary>
Public Class RCData
    Inherits DataSet

    Public Sub New()
        MyBase.New("RCData")
        CaseSensitive = True
        Tables.Add(New ReadcodesDataTable())
        Tables.Add(New ScriptsDataTable())
        Tables.Add(NewTable("Triggers", "PatientKey,CHINumber,Surname,Forename,DateOfBirth:Date,SeenByClinicianCode,RegisteredClinicianCode,ReadCode,EncounterKey,StartDate:Date,DateRecorded:Date,Extension,Sex,IsDeducted:Boolean,DeductionDate:Date"))
        Tables.Add(NewTable("Clinicians", "Code,Name"))
        Tables.Add(NewTable("Fails", "Service,Criteria,FailReason,PatientKey,Surname,Forename,DateOfBirth:Date,SeenBy,SeenByName,EncounterKey,StartDate:Date"))
        Tables.Add(NewTable("Debug", "Criteria,Passed:Boolean,ReadCode,EventDate:Date,Value,Source,Result,TriggerDate:Date,TriggerCode,StopDate:Date,StopCode,Query,Service,PatientKey"))
        Tables.Add(NewTable("Submit", "Service,TotalAmount:Double"))
        Tables.Add(NewTable("Export", "Service,ServiceCode,ClaimDate:Date,Amount:Decimal,CHINumber,Surname,Forename,DateOfBirth:Date,SeenBy,PatientKey"))
        Tables.Add(NewTable("Financial", "Service,Claims:Integer,Budget:Decimal,Value:Decimal"))
    End Sub

    ''' <summary>The submission table: one row per claim (Service, TotalAmount).</summary>
    Public ReadOnly Property Submit As DataTable
        Get
            Return Tables("Submit")
        End Get
    End Property

    ''' <summary>Adds columns given as "Name" (String) or "Name:Type" (Date, Boolean, Integer, Decimal, Double).</summary>
    Friend Shared Sub AddColumns(ByVal table As DataTable, ByVal spec As String)
        For Each item As String In spec.Split(","c)
            Dim parts() As String = item.Split(":"c)
            Dim columnType As Type = GetType(String)
            If parts.Length > 1 Then
                Select Case parts(1)
                    Case "Date" : columnType = GetType(DateTime)
                    Case "Boolean" : columnType = GetType(Boolean)
                    Case "Integer" : columnType = GetType(Integer)
                    Case "Decimal" : columnType = GetType(Decimal)
                    Case "Double" : columnType = GetType(Double)
                    Case Else : Throw New ArgumentException("Unknown column type " & parts(1))
                End Select
            End If
            table.Columns.Add(parts(0), columnType)
        Next
    End Sub

    Private Shared Function NewTable(ByVal name As String, ByVal spec As String) As DataTable
        Dim table As New DataTable(name)
        AddColumns(table, spec)
        Return table
    End Function

    Private Shared Function TextOf(ByVal value As Object) As String
        If value Is Nothing OrElse Convert.IsDBNull(value) Then Return ""
        Return CStr(value)
    End Function

    ''' <summary>The ReadCodes table: one row per coded event.</summary>
    Public Class ReadcodesDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("ReadCodes")
            AddColumns(Me, "PatientKey,ReadCode,StartDate:Date,DateRecorded:Date,EncounterKey,SeenByClinicianCode,Value,Source")
        End Sub

        Protected Overrides Function CreateInstance() As DataTable
            Return New ReadcodesDataTable()
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New ReadcodesRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(ReadcodesRow)
        End Function
    End Class

    ''' <summary>A row of the ReadCodes table. Value and Source read "" when empty.</summary>
    Public Class ReadcodesRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property PatientKey As String
            Get
                Return TextOf(Me("PatientKey"))
            End Get
            Set(ByVal value As String)
                Me("PatientKey") = value
            End Set
        End Property

        Public Property Readcode As String
            Get
                Return TextOf(Me("ReadCode"))
            End Get
            Set(ByVal value As String)
                Me("ReadCode") = value
            End Set
        End Property

        Public Property StartDate As Date
            Get
                Return CDate(Me("StartDate"))
            End Get
            Set(ByVal value As Date)
                Me("StartDate") = value
            End Set
        End Property

        Public Property Value As String
            Get
                Return TextOf(Me("Value"))
            End Get
            Set(ByVal value As String)
                Me("Value") = value
            End Set
        End Property

        Public Property Source As String
            Get
                Return TextOf(Me("Source"))
            End Get
            Set(ByVal value As String)
                Me("Source") = value
            End Set
        End Property
    End Class

    ''' <summary>The Scripts table: one row per prescription issued.</summary>
        Public Class ScriptsDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("Scripts")
            AddColumns(Me, "PatientKey,BNFCode,DateIssued:Date,DrugName")
        End Sub

        Protected Overrides Function CreateInstance() As DataTable
            Return New ScriptsDataTable()
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New ScriptsRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(ScriptsRow)
        End Function
    End Class

    ''' <summary>A row of the Scripts table.</summary>
    Public Class ScriptsRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property PatientKey As String
            Get
                Return TextOf(Me("PatientKey"))
            End Get
            Set(ByVal value As String)
                Me("PatientKey") = value
            End Set
        End Property

        Public Property BNFCode As String
            Get
                Return TextOf(Me("BNFCode"))
            End Get
            Set(ByVal value As String)
                Me("BNFCode") = value
            End Set
        End Property

        Public Property DateIssued As Date
            Get
                Return CDate(Me("DateIssued"))
            End Get
            Set(ByVal value As Date)
                Me("DateIssued") = value
            End Set
        End Property

        Public Property DrugName As String
            Get
                Return TextOf(Me("DrugName"))
            End Get
            Set(ByVal value As String)
                Me("DrugName") = value
            End Set
        End Property
    End Class
End Class

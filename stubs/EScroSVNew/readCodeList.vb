' Part of the stand-in for the EScroSVNew framework library (not available here).

''' <summary>
''' Read-code groups of a service. Trigger entries come from AddTrigger, criteria entries from Add.
''' The filters are DataTable.Select expressions on column ReadCode. A code matches by its stem, as
''' Read codes do: "S8..." covers every code starting "S8", "42%" every code starting "42".
''' Group names compare ignoring case; the codes themselves are case-sensitive.
''' </summary>
Public Class readCodeList

    ''' <summary>Selects one group (and optionally one flag of it) for GetWhere(ParamArray).</summary>
    Public Class ReadCodeQueryParameter
        Public ReadOnly Name As String
        Public ReadOnly Flag As Integer

        Public Sub New(ByVal name As String, Optional ByVal flag As Integer = 0)
            Me.Name = name
            Me.Flag = flag
        End Sub
    End Class

    Private Class Entry
        Public Name As String
        Public Description As String
        Public Flag As Integer
        Public Code As String
    End Class

    ''' <summary>A filter that is valid in DataTable.Select and matches no row.</summary>
    Friend Const MatchNothing As String = "(1=0)"

    Private ReadOnly _triggers As New List(Of Entry)
    Private ReadOnly _criteria As New List(Of Entry)

    Public Sub New()
    End Sub

    Public Sub Clear()
        _triggers.Clear()
        _criteria.Clear()
    End Sub

    Public Sub AddTrigger(ByVal ParamArray codes() As String)
        AddTrigger("", 0, codes)
    End Sub

    Public Sub AddTrigger(ByVal name As String, ByVal flag As Integer, ByVal ParamArray codes() As String)
        AddEntries(_triggers, name, "", flag, codes)
    End Sub

    Public Sub Add(ByVal name As String, ByVal description As String, ByVal flag As Integer, ByVal ParamArray codes() As String)
        AddEntries(_criteria, name, description, flag, codes)
    End Sub

    Private Shared Sub AddEntries(ByVal list As List(Of Entry), ByVal name As String, ByVal description As String, ByVal flag As Integer, ByVal codes() As String)
        If codes Is Nothing Then Return
        For Each code As String In codes
            If String.IsNullOrEmpty(code) Then Continue For
            list.Add(New Entry With {.Name = If(name, ""), .Description = If(description, ""), .Flag = flag, .Code = code})
        Next
    End Sub

    ''' <summary>Trigger codes with the given flag; 0 = all trigger codes. Distinct, in order.</summary>
    Public Function GetTriggers(ByVal flag As Integer) As String()
        Return DistinctCodes(_triggers.Where(Function(e) flag = 0 OrElse e.Flag = flag))
    End Function

    ''' <summary>All criteria codes, distinct, in order.</summary>
    Public Function GetReadCodes() As String()
        Return DistinctCodes(_criteria)
    End Function

    Private Shared Function DistinctCodes(ByVal entries As IEnumerable(Of Entry)) As String()
        Return entries.Select(Function(e) e.Code).Distinct(StringComparer.Ordinal).ToArray()
    End Function

    ''' <summary>
    ''' Matches every trigger code by stem, except data codes whose most specific registration in this
    ''' list is a criteria code that is not itself a trigger code (e.g. trigger "9k5.." without "9k50.").
    ''' </summary>
    Public Function GetTriggerWhere() As String
        Dim triggerStems As List(Of String) = _triggers.Select(Function(e) Stem(e.Code)).Distinct(StringComparer.Ordinal).ToList()
        If triggerStems.Count = 0 Then Return MatchNothing
        Dim criteriaStems As List(Of String) = _criteria.Select(Function(e) Stem(e.Code)).Distinct(StringComparer.Ordinal).ToList()

        Dim terms As New List(Of String)
        For Each t As String In triggerStems
            Dim trig As String = t
            Dim excluded As List(Of String) = criteriaStems.Where(Function(c) c.Length > trig.Length AndAlso c.StartsWith(trig, StringComparison.Ordinal) AndAlso Not triggerStems.Contains(c)).ToList()
            If excluded.Count = 0 Then
                terms.Add(StemLike(trig))
            Else
                terms.Add("((" & StemLike(trig) & ") AND NOT " & StemsWhere(excluded) & ")")
            End If
        Next
        If terms.Count = 1 AndAlso terms(0).StartsWith("(") Then Return terms(0)
        Return "(" & String.Join(" OR ", terms) & ")"
    End Function

    ''' <summary>Filter for a group's codes: flag 0 = all codes of the group, n > 0 = only those with flag n.</summary>
    Public Function GetWhere(ByVal name As String, Optional ByVal flag As Integer = 0) As String
        Return CodesWhere(GroupCodes(name, flag))
    End Function

    ''' <summary>Filter for the union (OR) of several groups.</summary>
    Public Function GetWhere(ByVal ParamArray params() As ReadCodeQueryParameter) As String
        Dim codes As New List(Of String)
        If params IsNot Nothing Then
            For Each p As ReadCodeQueryParameter In params
                If p IsNot Nothing Then codes.AddRange(GroupCodes(p.Name, p.Flag))
            Next
        End If
        Return CodesWhere(codes)
    End Function

    Private Function GroupCodes(ByVal name As String, ByVal flag As Integer) As IEnumerable(Of String)
        Return _criteria.Where(Function(e) String.Equals(e.Name, If(name, ""), StringComparison.OrdinalIgnoreCase) AndAlso (flag = 0 OrElse e.Flag = flag)).Select(Function(e) e.Code)
    End Function

    ''' <summary>Flag of the criteria entry for a data code (0 if none).</summary>
    Public Function GetFlag(ByVal readcode As String) As Integer
        Dim e As Entry = Lookup(_criteria, readcode)
        Return If(e Is Nothing, 0, e.Flag)
    End Function

    ''' <summary>Flag of the trigger entry for a data code (0 if none).</summary>
    Public Function GetTriggerFlag(ByVal readcode As String) As Integer
        Dim e As Entry = Lookup(_triggers, readcode)
        Return If(e Is Nothing, 0, e.Flag)
    End Function

    ''' <summary>Description of the criteria entry for a data code ("" if none).</summary>
    Public Function GetDescription(ByVal readcode As String) As String
        Dim e As Entry = Lookup(_criteria, readcode)
        Return If(e Is Nothing, "", e.Description)
    End Function

    ''' <summary>Group name (lower case) of the criteria entry for a data code ("" if none).</summary>
    Public Function GetCriteriaName(ByVal readcode As String) As String
        Dim e As Entry = Lookup(_criteria, readcode)
        Return If(e Is Nothing, "", e.Name.ToLowerInvariant())
    End Function

    ''' <summary>
    ''' The entry that classifies a data code: an exact registration of the code, otherwise the entry
    ''' with the longest stem the code starts with. On ties the first registration wins.
    ''' </summary>
    Private Shared Function Lookup(ByVal list As List(Of Entry), ByVal readcode As String) As Entry
        If String.IsNullOrEmpty(readcode) Then Return Nothing
        For Each e As Entry In list
            If String.Equals(e.Code, readcode, StringComparison.Ordinal) Then Return e
        Next
        Dim best As Entry = Nothing
        Dim bestLength As Integer = -1
        For Each e As Entry In list
            Dim s As String = Stem(e.Code)
            If s.Length > bestLength AndAlso readcode.StartsWith(s, StringComparison.Ordinal) Then
                best = e
                bestLength = s.Length
            End If
        Next
        Return best
    End Function

    ''' <summary>The stem of a code: trailing dots removed, or the part before a trailing "%".</summary>
    Friend Shared Function Stem(ByVal code As String) As String
        If code Is Nothing Then Return ""
        Dim s As String = code.Trim()
        If s.EndsWith("%") Then Return s.TrimEnd("%"c)
        Return s.TrimEnd("."c)
    End Function

    ''' <summary>The filter matching any of the given codes by stem ("(1=0)" when there are none).</summary>
    Friend Shared Function CodesWhere(ByVal codes As IEnumerable(Of String)) As String
        If codes Is Nothing Then Return MatchNothing
        Dim stems As List(Of String) = codes.Where(Function(c) Not String.IsNullOrEmpty(c)).Select(Function(c) Stem(c)).Distinct(StringComparer.Ordinal).ToList()
        Return StemsWhere(stems)
    End Function

    Private Shared Function StemsWhere(ByVal stems As List(Of String)) As String
        If stems.Count = 0 Then Return MatchNothing
        Return "(" & String.Join(" OR ", stems.Select(Function(s) StemLike(s))) & ")"
    End Function

    ''' <summary>ReadCode LIKE 'stem%', with quotes doubled and LIKE wildcards bracketed.</summary>
    Private Shared Function StemLike(ByVal stem As String) As String
        Dim sb As New System.Text.StringBuilder()
        For Each ch As Char In stem
            Select Case ch
                Case "'"c : sb.Append("''")
                Case "*"c, "%"c, "["c, "]"c : sb.Append("["c).Append(ch).Append("]"c)
                Case Else : sb.Append(ch)
            End Select
        Next
        Return "ReadCode LIKE '" & sb.ToString() & "%'"
    End Function

End Class

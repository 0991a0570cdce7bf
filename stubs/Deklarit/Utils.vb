' Stand-in for the Deklarit runtime's utilities (the runtime is served by no registry): only the members
' the data layer calls. Classes with Shared members, not Modules, so that RTrim and Str of VB stay unshadowed.
Imports System.Collections.Generic
Imports System.Globalization

Namespace Deklarit.Utils

    ''' <summary>The runtime's messages, read by key; {0} is the table name the callers format in.</summary>
    Public NotInheritable Class ResourceManager
        Inherits System.Resources.ResourceManager

        Private Shared ReadOnly m_Instance As New ResourceManager()
        Private Shared ReadOnly Texts As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
            {"inex", "The {0} record does not exist."},
            {"lock", "The {0} record is locked by another user."},
            {"waschg", "The {0} record was changed by another user since it was read."},
            {"del", "The record cannot be deleted because {0} records refer to it."},
            {"nulldset", "No data set was given."},
            {"noupdate", "A record with this key already exists."},
            {"refinterror", "The record refers to a record that does not exist."}}

        Public Shared ReadOnly Property Instance As ResourceManager
            Get
                Return m_Instance
            End Get
        End Property

        Public Overrides Function GetString(name As String) As String
            Return GetString(name, Nothing)
        End Function

        Public Overrides Function GetString(name As String, culture As CultureInfo) As String
            Dim text As String = Nothing
            Texts.TryGetValue(name, text)
            Return text
        End Function
    End Class

    Public NotInheritable Class StringUtil
        Private Sub New()
        End Sub

        ''' <summary>True when a row's original value (possibly DBNull) equals a string read from the database, trailing blanks ignored.</summary>
        Public Shared Function ObjectStringEquals(orig As Object, current As String) As Boolean
            Dim o As String = If(orig Is Nothing OrElse TypeOf orig Is DBNull, "", orig.ToString())
            Return RTrim(o) = RTrim(current)
        End Function

        Public Shared Function RTrim(s As String) As String
            Return If(s, "").TrimEnd(" "c)
        End Function

        Public Shared Function PadRight(s As String, length As Integer, pad As String) As String
            Return If(s, "").PadRight(length, pad(0))
        End Function

        Public Shared Function StringReplace(s As String, find As String, repl As String) As String
            Return If(s, "").Replace(find, repl)
        End Function

        ''' <summary>The number rounded to the given decimals, right-aligned in length characters.</summary>
        Public Shared Function Str(value As Decimal, length As Integer, decimals As Integer) As String
            Return Math.Round(value, decimals).ToString("F" & decimals, CultureInfo.InvariantCulture).PadLeft(length)
        End Function

        Public Shared Function ObjectStringRightTrim(v As Object) As Object
            Return If(TypeOf v Is String, RTrim(CStr(v)), v)
        End Function
    End Class

    Public NotInheritable Class DateTimeUtil
        Private Sub New()
        End Sub

        Public Shared Function ResetMilliseconds(d As Date) As Date
            Return New Date(d.Ticks - d.Ticks Mod TimeSpan.TicksPerSecond, d.Kind)
        End Function

        Public Shared Function ResetMillisecondsObject(v As Object) As Object
            Return If(TypeOf v Is Date, CObj(ResetMilliseconds(CDate(v))), v)
        End Function

        Public Shared Function ResetTime(d As Date) As Date
            Return d.Date
        End Function

        Public Shared Function ResetTimeObject(v As Object) As Object
            Return If(TypeOf v Is Date, CObj(CDate(v).Date), v)
        End Function

        ''' <summary>True when a row's original value equals a date read from the database, to the second; DBNull equals the empty date.</summary>
        Public Shared Function ObjectDateTimeEquals(orig As Object, d As Date) As Boolean
            Dim o As Date = If(TypeOf orig Is Date, CDate(orig), Date.MinValue)
            Return ResetMilliseconds(o) = ResetMilliseconds(d)
        End Function

        Public Shared Function ObjectDateEquals(orig As Object, d As Date) As Boolean
            Dim o As Date = If(TypeOf orig Is Date, CDate(orig), Date.MinValue)
            Return o.Date = d.Date
        End Function

        Public Shared Function YMDToD(year As Integer, month As Integer, day As Integer) As Date
            Return New Date(year, month, day)
        End Function

        ''' <summary>The date as yyyy-MM-dd HH:mm:ss (the callers always ask for 10 date and 8 time characters).</summary>
        Public Shared Function TToC(d As Date, dateLength As Integer, timeLength As Integer, dateFormat As Integer, timeFormat As Integer) As String
            Return d.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
        End Function
    End Class

    Public NotInheritable Class DataSetUtil
        Private Sub New()
        End Sub

        ''' <summary>
        ''' A new, detached row of the row's own typed table holding the row's original values (e.g. of a deleted
        ''' row). Its typed properties work, Delete on it does nothing, and the caller's table is not changed.
        ''' </summary>
        Public Shared Function CloneOriginalDataRow(row As DataRow) As DataRow
            Dim clone = row.Table.NewRow()
            For Each col As DataColumn In row.Table.Columns
                clone(col) = row(col, DataRowVersion.Original)
            Next
            Return clone
        End Function
    End Class

    Public NotInheritable Class Mode
        Private Sub New()
        End Sub

        Public Shared Function FromRowState(state As DataRowState) As StatementType
            Select Case state
                Case DataRowState.Added : Return StatementType.Insert
                Case DataRowState.Deleted : Return StatementType.Delete
                Case DataRowState.Modified : Return StatementType.Update
                Case Else : Return StatementType.Select
            End Select
        End Function
    End Class

End Namespace

' Stand-in for the Deklarit runtime's date column for DataGrid table styles (the runtime is served by
' no registry): only the members that the SelveDor.Components grids call.

Namespace Deklarit.WinHelper

    ''' <summary>
    ''' A DataGrid column that shows a date as text, formatted as its Picker is, and edits it with the
    ''' Picker.
    ''' </summary>
    Public Class DataGridDateTimePickerColumn
        Inherits DataGridColumnStyle

        Private ReadOnly m_Picker As New DateTimePicker With {.Visible = False}
        Private m_Editing As Boolean

        Public Sub New()
            AddHandler m_Picker.ValueChanged, AddressOf Picker_ValueChanged
        End Sub

        ''' <summary>The picker that edits the cell; its Format and CustomFormat also format the shown text.</summary>
        Public ReadOnly Property Picker As DateTimePicker
            Get
                Return m_Picker
            End Get
        End Property

        ''' <summary>True: dates before now are painted red.</summary>
        Public Property RedIfInPast As Boolean

        ''' <summary>True: the picker has a check box, and clearing it stores null.</summary>
        Public Property ShowCheckBox As Boolean
            Get
                Return m_Picker.ShowCheckBox
            End Get
            Set(value As Boolean)
                m_Picker.ShowCheckBox = value
            End Set
        End Property

        Private Function FormatValue(value As Object) As String
            If Not TypeOf value Is Date Then Return NullText
            Select Case m_Picker.Format
                Case DateTimePickerFormat.Custom : Return CDate(value).ToString(m_Picker.CustomFormat)
                Case DateTimePickerFormat.Long : Return CDate(value).ToLongDateString()
                Case DateTimePickerFormat.Time : Return CDate(value).ToLongTimeString()
                Case Else : Return CDate(value).ToShortDateString()
            End Select
        End Function

        Private Sub Picker_ValueChanged(sender As Object, e As EventArgs)
            m_Editing = True
            ColumnStartedEditing(m_Picker)
        End Sub

        Protected Overrides Sub Edit(source As CurrencyManager, rowNum As Integer, bounds As Rectangle, [readOnly] As Boolean, displayText As String, cellIsVisible As Boolean)
            If [readOnly] OrElse Me.ReadOnly OrElse Not cellIsVisible Then Return
            Dim value As Object = GetColumnValueAtRow(source, rowNum)
            RemoveHandler m_Picker.ValueChanged, AddressOf Picker_ValueChanged
            m_Picker.Value = If(TypeOf value Is Date, CDate(value), Date.Now)
            m_Picker.Checked = TypeOf value Is Date
            AddHandler m_Picker.ValueChanged, AddressOf Picker_ValueChanged
            m_Picker.Bounds = bounds
            m_Picker.Visible = True
            m_Picker.Focus()
        End Sub

        Protected Overrides Function Commit(dataSource As CurrencyManager, rowNum As Integer) As Boolean
            m_Picker.Visible = False
            If m_Editing Then
                m_Editing = False
                SetColumnValueAtRow(dataSource, rowNum, If(m_Picker.ShowCheckBox AndAlso Not m_Picker.Checked, DBNull.Value, CObj(m_Picker.Value)))
            End If
            Return True
        End Function

        Protected Overrides Sub Abort(rowNum As Integer)
            m_Editing = False
            m_Picker.Visible = False
        End Sub

        Protected Overrides Sub SetDataGridInColumn(value As DataGrid)
            MyBase.SetDataGridInColumn(value)
            If m_Picker.Parent IsNot Nothing Then m_Picker.Parent.Controls.Remove(m_Picker)
            If value IsNot Nothing Then value.Controls.Add(m_Picker)
        End Sub

        Protected Overrides Function GetPreferredSize(g As Graphics, value As Object) As Size
            Return New Size(100, m_Picker.PreferredHeight)
        End Function

        Protected Overrides Function GetMinimumHeight() As Integer
            Return m_Picker.PreferredHeight
        End Function

        Protected Overrides Function GetPreferredHeight(g As Graphics, value As Object) As Integer
            Return m_Picker.PreferredHeight
        End Function

        Protected Overrides Sub Paint(g As Graphics, bounds As Rectangle, source As CurrencyManager, rowNum As Integer)
            Paint(g, bounds, source, rowNum, False)
        End Sub

        Protected Overrides Sub Paint(g As Graphics, bounds As Rectangle, source As CurrencyManager, rowNum As Integer, alignToRight As Boolean)
            Paint(g, bounds, source, rowNum, Brushes.White, Brushes.Black, alignToRight)
        End Sub

        Protected Overrides Sub Paint(g As Graphics, bounds As Rectangle, source As CurrencyManager, rowNum As Integer, backBrush As Brush, foreBrush As Brush, alignToRight As Boolean)
            Dim value As Object = GetColumnValueAtRow(source, rowNum)
            If RedIfInPast AndAlso TypeOf value Is Date AndAlso CDate(value) < Date.Now Then foreBrush = Brushes.Red
            g.FillRectangle(backBrush, bounds)
            g.DrawString(FormatValue(value), DataGridTableStyle.DataGrid.Font, foreBrush, bounds)
        End Sub

    End Class

End Namespace

' Stand-in for the Deklarit runtime's work-with grid base class (the runtime is served by no registry):
' only the members that the SelveDor.Components grids call.
Imports System.ComponentModel
Imports System.Reflection

Namespace Deklarit.Components

    ''' <summary>
    ''' Base of the generated grids: a DataGrid with the start-up switches the grids read and the
    ''' helpers their Fill and ReFill methods call.
    ''' </summary>
    Public Class DeklaritDataGrid
        Inherits System.Windows.Forms.DataGrid

        ''' <summary>The FillMethod names the last grid built offers in the designer.</summary>
        Protected Shared myFillMethods As TypeConverter.StandardValuesCollection

        ''' <summary>True: the grid fills itself when its layout is first made.</summary>
        <DefaultValue(True)> Public Property FillAtStartup As Boolean = True

        ''' <summary>True: the grid makes its own table styles when its layout is first made.</summary>
        <DefaultValue(True)> Public Property CreateTableStyles As Boolean = True

        ''' <summary>
        ''' The grids page on this ValueChanged and act only for a sender that is exactly a VScrollBar,
        ''' but Mono's DataGrid scrolls with a subclass of it: each change of the grid's own bar is passed
        ''' on with a plain VScrollBar that holds the bar's position, the loaded rows as its Maximum (Mono's
        ''' also counts the new-row line) and the rows in view as its LargeChange. The value the handlers
        ''' leave on it goes back to the grid's bar and view, which a page load throws back to the top.
        ''' </summary>
        Protected Shadows ReadOnly Property VertScrollBar As New ScrollBarEvents

        Public Sub New()
            AddHandler MyBase.VertScrollBar.ValueChanged, AddressOf VertScrollBar.OnValueChanged
        End Sub

        ''' <summary>The ValueChanged event of the grid's vertical scroll bar, raised with a plain VScrollBar.</summary>
        Protected Class ScrollBarEvents
            Public Event ValueChanged As EventHandler

            Friend Sub OnValueChanged(sender As Object, e As EventArgs)
                Dim bar As ScrollBar = CType(sender, ScrollBar)
                Dim grid As DeklaritDataGrid = CType(bar.Parent, DeklaritDataGrid)
                Using plain As New VScrollBar With {.Minimum = bar.Minimum, .Maximum = grid.BindingContext(grid.DataSource, grid.DataMember).Count, .LargeChange = grid.VisibleRowCount, .Value = bar.Value}
                    RaiseEvent ValueChanged(plain, e)
                    bar.Value = plain.Value
                    grid.GridVScrolled(bar, New ScrollEventArgs(ScrollEventType.ThumbPosition, plain.Value))
                End Using
            End Sub
        End Class

        ''' <summary>Called once the grid's adapter and data set exist; the grid keeps its own settings.</summary>
        Protected Sub SetGridProperties(adapter As IDataAdapter, dataSet As DataSet)
        End Sub

        ''' <summary>
        ''' Calls a FillBy method of the adapter with the data set and, for each further parameter, the
        ''' value of this grid's property named fillMethod followed by the parameter name.
        ''' </summary>
        Protected Sub InvokeFillByMethod(fillMethod As String, adapter As IDataAdapter, dataSet As DataSet, method As MethodInfo)
            CallFillMethod(fillMethod, adapter, dataSet, method, New Object() {})
        End Sub

        ''' <summary>As above, for a FillPageBy method, whose last two parameters take startRow and pageSize.</summary>
        Protected Sub InvokeFillByMethod(fillMethod As String, adapter As IDataAdapter, dataSet As DataSet, method As MethodInfo, startRow As Integer, pageSize As Integer)
            CallFillMethod(fillMethod, adapter, dataSet, method, New Object() {startRow, pageSize})
        End Sub

        Private Sub CallFillMethod(fillMethod As String, adapter As IDataAdapter, dataSet As DataSet, method As MethodInfo, tail As Object())
            If method Is Nothing Then Return
            Dim parameters As ParameterInfo() = method.GetParameters()
            Dim values As New List(Of Object)
            values.Add(dataSet)
            For i As Integer = 1 To parameters.Length - tail.Length - 1
                values.Add(Me.GetType().GetProperty(fillMethod & parameters(i).Name, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase).GetValue(Me, Nothing))
            Next
            values.AddRange(tail)
            Try
                method.Invoke(adapter, values.ToArray())
            Catch ex As TargetInvocationException
                ' The grids catch the adapter's own exceptions, not the reflection wrapper.
                Throw ex.InnerException
            End Try
        End Sub

        ''' <summary>
        ''' A grid filled from InitLayout, before its window exists, shows only its first row under
        ''' Mono's DataGrid; binding the source again once the window exists shows them all.
        ''' </summary>
        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            Dim source = DataSource
            DataSource = Nothing
            DataSource = source
        End Sub

        ''' <summary>Shows the message to the user.</summary>
        Protected Sub ShowMessage(message As String)
            MessageBox.Show(message)
        End Sub

        ''' <summary>Offers the FillMethod names in myFillMethods.</summary>
        Public Class FillMethodsConverter
            Inherits TypeConverter

            Public Overrides Function GetStandardValuesSupported(context As ITypeDescriptorContext) As Boolean
                Return True
            End Function

            Public Overrides Function GetStandardValues(context As ITypeDescriptorContext) As StandardValuesCollection
                Return myFillMethods
            End Function
        End Class

    End Class

End Namespace

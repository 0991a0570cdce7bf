Imports System.ComponentModel
Imports Mono.Data.Sqlite

''' <summary>
''' Example.exe ControlName [Property=Value ...]: creates the named grid or wrapper of
''' SelveDor.Components, sets the given properties on it, and shows it docked in a form.
''' </summary>
Module Program

    <STAThread>
    Sub Main(ByVal args() As String)
        If args.Length = 0 Then Console.WriteLine("usage: Example.exe ControlName [Property=Value ...]") : Return
        ' The Data Source of SQLConnection is relative to the program's folder.
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
        Dim connectionString = RALBETO.Configuration.ConnectionString
        If Not IO.File.Exists(New SqliteConnectionStringBuilder(connectionString).DataSource) Then
            Using conn As New SqliteConnection(connectionString), cmd = conn.CreateCommand()
                conn.Open()
                cmd.CommandText = IO.File.ReadAllText("schema.sql")
                cmd.ExecuteNonQuery()
            End Using
        End If

        Dim type = Reflection.Assembly.Load("SelveDorComponents").GetTypes().First(
            Function(t) String.Equals(t.Name, args(0), StringComparison.OrdinalIgnoreCase) OrElse t.FullName = args(0))
        Dim control = CType(Activator.CreateInstance(type), Control)
        For Each pair In args.Skip(1)
            Dim nameValue = pair.Split(New Char() {"="c}, 2)
            Dim prop = TypeDescriptor.GetProperties(control).Find(nameValue(0), True)
            prop.SetValue(control, Convert.ChangeType(nameValue(1), prop.PropertyType, Globalization.CultureInfo.InvariantCulture))
        Next

        control.Dock = DockStyle.Fill
        Dim form As New Form With {.Text = type.Name, .Size = New Size(800, 600)}
        form.Controls.Add(control)
        Application.Run(form)
    End Sub

End Module

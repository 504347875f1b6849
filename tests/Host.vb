' Helpers for the tests: the host started on a workbook from CSV, forms found as a person sees them.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module Host
    ''' <summary>Starts ExcelHost on a workbook made from the given CSV lines.</summary>
    Public Function StartHost(ParamArray csvLines As String()) As ExcelHost.HostWindow
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), "addin-tests-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        Dim csv = IO.Path.Combine(folder, "表1.csv")
        IO.File.WriteAllLines(csv, csvLines)
        Dim window = ExcelHost.Program.Start({csv})
        window.Show()
        Return window
    End Function

    ''' <summary>The open form whose class has this name (the last one opened).</summary>
    Public Function OpenForm(typeName As String) As Form
        Return Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.GetType().Name = typeName AndAlso f.Visible)
    End Function

    ''' <summary>A control of the form by its name.</summary>
    Public Function Find(form As Form, name As String) As Control
        Return form.Controls.Find(name, True).First()
    End Function

    Public Sub CloseAll()
        For Each form In Application.OpenForms.Cast(Of Form)().ToList()
            form.Dispose()
        Next
    End Sub
End Module

' Helpers for the tests: the host started on a workbook from CSV, screens found and clicked as a
' person finds and clicks them.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module Host
    ''' <summary>Starts ExcelHost on a workbook made from the given CSV lines.</summary>
    Public Function StartHost(ParamArray csvLines As String()) As ExcelHost.HostWindow
        Dim csv = IO.Path.Combine(NewFolder(), "表1.csv")
        IO.File.WriteAllLines(csv, csvLines)
        Dim window = ExcelHost.Program.Start({csv})
        window.Show()
        Return window
    End Function

    ''' <summary>The Excel of the host last started.</summary>
    Public Function Excel() As Microsoft.Office.Interop.Excel.Application
        Return CType(OpenForm("HostWindow"), ExcelHost.HostWindow).Excel
    End Function

    Public Function NewFolder() As String
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), "addin-tests-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>The open screen whose class has this name (the last one opened).</summary>
    Public Function OpenForm(typeName As String) As Form
        Return Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.GetType().Name = typeName AndAlso f.Visible)
    End Function

    ''' <summary>A control of the form by its name.</summary>
    Public Function Find(form As Form, name As String) As Control
        Return form.Controls.Find(name, True).First()
    End Function

    ''' <summary>Clicks a control of the form, as a person does.</summary>
    Public Sub Click(form As Form, name As String)
        Dim control = Find(form, name)
        If TypeOf control Is Button Then
            CType(control, Button).PerformClick()
        Else
            GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(control, {EventArgs.Empty})
        End If
    End Sub

    ''' <summary>Closes every screen, hidden ones too, as a person would; the reused ones reset and hide.</summary>
    Public Sub CloseAll()
        For Each form In Application.OpenForms.Cast(Of Form)().ToList()
            form.Close()
        Next
    End Sub
End Module

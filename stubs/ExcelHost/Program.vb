' Stand-in for Excel as the add-in's host: it opens the CSV files named on its command line as the
' sheets of one workbook, loads the add-in and shows the ribbon's buttons in a window; a click
' raises the button's Click event as Excel would.
Imports Microsoft.Office.Tools.Ribbon

Namespace ExcelHost
    Public Module Program
        <STAThread>
        Public Sub Main(args As String())
            Application.EnableVisualStyles()
            Application.Run(Start(args))
        End Sub

        ''' <summary>Opens the workbook, loads the add-in and returns the ribbon window.</summary>
        Public Function Start(csvFiles As String()) As HostWindow
            Dim excel As New Microsoft.Office.Interop.Excel.Application()
            If csvFiles.Length > 0 Then excel.OpenCsv(csvFiles)
            Return New HostWindow(excel, ValleVan.ThisAddIn.Start(excel))
        End Function
    End Module

    ''' <summary>The ribbon: a row of buttons per group of each tab.</summary>
    Public Class HostWindow
        Inherits Form
        Public ReadOnly Excel As Microsoft.Office.Interop.Excel.Application

        Public Sub New(excel As Microsoft.Office.Interop.Excel.Application, ribbons As IEnumerable(Of RibbonBase))
            Me.Excel = excel
            Text = "Excel - " & If(excel.ActiveWorkbook Is Nothing, "", excel.ActiveWorkbook.Name)
            Dim panel As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True}
            For Each ribbon In ribbons
                For Each ribbonTab In ribbon.Tabs
                    For Each group In ribbonTab.Groups
                        panel.Controls.Add(New Label With {.Text = ribbonTab.Label & " / " & group.Label, .AutoSize = True, .Margin = New Padding(6, 12, 6, 6)})
                        For Each item In group.Items
                            Dim ribbonButton = item
                            Dim button As New Button With {.Text = item.Label, .AutoSize = True}
                            AddHandler button.Click, Sub() ribbonButton.PerformClick()
                            panel.Controls.Add(button)
                        Next
                    Next
                Next
            Next
            Controls.Add(panel)
            ClientSize = New Drawing.Size(640, 120)
        End Sub

        ''' <summary>The ribbon button with this label, as a window button.</summary>
        Public Function ButtonFor(label As String) As Button
            Return Controls(0).Controls.OfType(Of Button)().First(Function(b) b.Text = label)
        End Function
    End Class
End Namespace

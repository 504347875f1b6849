Namespace EmailRibbons
    ''' <summary>
    ''' Sealed wrapper over the ribbon collection base class that gives callers a strongly typed
    ''' property per ribbon instead of a lookup by type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCode("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0")> _
    <System.Diagnostics.DebuggerNonUserCode()> _
    Friend NotInheritable Class EmailRibbonCollection
        Inherits Microsoft.Office.Tools.Ribbon.RibbonCollectionBase

        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
        Friend Sub New(ByVal factory As Microsoft.Office.Tools.Ribbon.RibbonFactory)
            ' The factory is only passed on to the base class; this class keeps no state of its
            ' own.
            MyBase.New(factory)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Friend ReadOnly Property Ribbon1() As MideBex.Ribbon1
            <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                ' Uses the base class's generic lookup to find the ribbon of type Ribbon1 and
                ' return it typed as such.
                Return Me.GetRibbon(Of MideBex.Ribbon1)()
            End Get
        End Property
    End Class
End Namespace

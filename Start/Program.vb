' Starts the program: the main window with a button per entry form of the parts,
' or, with "Namespace.FormName" on the command line, that one form directly.
Public Module Program

    ''' <summary>The entry forms of the parts, by their full class name, in the order of the main window.</summary>
    Public ReadOnly EntryForms As New List(Of KeyValuePair(Of String, Func(Of Form))) From {
        New KeyValuePair(Of String, Func(Of Form))("IxriLin.BvImportForm", Function() New IxriLin.BvImportForm()),
        New KeyValuePair(Of String, Func(Of Form))("Bolle.BolleForm", Function() New Bolle.BolleForm()),
        New KeyValuePair(Of String, Func(Of Form))("EmailPdfDoc.EmailDocForm", Function() New EmailPdfDoc.EmailDocForm("Elriren")),
        New KeyValuePair(Of String, Func(Of Form))("Fatture.FattureForm", Function() New Fatture.FattureForm()),
        New KeyValuePair(Of String, Func(Of Form))("Fatture.FattureAutoForm", Function() New Fatture.FattureAutoForm()),
        New KeyValuePair(Of String, Func(Of Form))("Offerte.OfferteForm", Function() New Offerte.OfferteForm()),
        New KeyValuePair(Of String, Func(Of Form))("Ordini.OrdiniForm", Function() New Ordini.OrdiniForm()),
        New KeyValuePair(Of String, Func(Of Form))("PackageList.PackageListForm", Function() New PackageList.PackageListForm()),
        New KeyValuePair(Of String, Func(Of Form))("Prezzi.PrezziForm", Function() New Prezzi.PrezziForm()),
        New KeyValuePair(Of String, Func(Of Form))("Stat.StatDocForm", Function() New Stat.StatDocForm())
    }

    ''' <summary>
    ''' Returns a new form from the first entry whose key matches, or Nothing when none does. Each
    ''' call builds a fresh instance.
    ''' </summary>
    Public Function CreateEntryForm(name As String) As Form
        For Each entry In EntryForms
            ' The match ignores case, so "fatture.fattureform" finds "Fatture.FattureForm".
            If String.Equals(entry.Key, name, StringComparison.OrdinalIgnoreCase) Then Return entry.Value.Invoke()
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Windows Forms needs the main thread to run in a single-threaded apartment.
    ''' </summary>
    <STAThread>
    Public Function Main(args As String()) As Integer
        Application.EnableVisualStyles()
        ' This must run before the first window is created, so it comes before either form below
        ' is built.
        Application.SetCompatibleTextRenderingDefault(False)
        ' Only the first argument is read. Any further arguments are ignored.
        If args.Length > 0 Then
            Dim frm As Form = CreateEntryForm(args(0))
            If frm Is Nothing Then
                Console.Error.WriteLine("No entry form named " & args(0) & ". Entry forms:")
                For Each entry In EntryForms
                    Console.Error.WriteLine("  " & entry.Key)
                Next
                ' Exit code 2 reports an unknown name after the valid names are listed on standard
                ' error.
                Return 2
            End If
            ' Run blocks until this form closes, and closing it ends the program.
            Application.Run(frm)
        Else
            Application.Run(New MainForm())
        End If
        ' Reached only after the window has closed normally.
        Return 0
    End Function

End Module

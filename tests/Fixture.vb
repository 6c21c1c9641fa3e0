Imports System.Reflection
Imports AppProject = AC17RcptRpt.My.MyProject

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>The data each test starts from, and the ways a person works frmSearch.</summary>
Friend Module Fixture
    Public Const User As String = "T01"

    ''' <summary>Users, customers (C003 inactive), the approver, and receipts R0001 and R0002 of C001 (three lines) and R0003 of C002.</summary>
    Public Sub ResetData()
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.InvariantCulture
        DAL.runExecuteQuery("DELETE FROM SYS_LogUserDetail; DELETE FROM ACT_Receipt_Detail; DELETE FROM ACT_Receipt; DELETE FROM MST_Customer; DELETE FROM MST_User; DELETE FROM MST_Lookup_Detail;" &
            "INSERT INTO MST_User VALUES ('T01', 'Tina Test');" &
            "INSERT INTO MST_Customer VALUES ('C001', 'PT Maju Jaya', 'Y'), ('C002', 'PT Sinar Baja', 'Y'), ('C003', 'CV Lama', 'N');" &
            "INSERT INTO MST_Lookup_Detail VALUES ('MST_Approver', 'APPROVED BY', 'Siti Rahma', 'RECEIPT', 'Y');" &
            "INSERT INTO ACT_Receipt (ReceiptNo, ReceiptDate, CustomerCode, LocationCode, LocationName, PlantCode, PlantName, PostPer, CurrencyCode, ExchangeRate, TaxRate, CustPONo, PrintedCount) VALUES" &
            " ('R0001', '2026-11-03', 'C001', 'L01', 'Jakarta', 'P1', 'Cikarang', '202611', 'IDR', 1, 10, 'PO-77', NULL)," &
            " ('R0002', '2026-11-10', 'C001', 'L01', 'Jakarta', 'P1', 'Cikarang', '202611', 'IDR', 1, 10, 'PO-78', 2)," &
            " ('R0003', '2026-11-20', 'C002', 'L02', 'Surabaya', 'P2', 'Gresik', '202611', 'USD', 15500, 10, NULL, NULL);" &
            "INSERT INTO ACT_Receipt_Detail (ReceiptNo, SeqNo, InvoiceNo, InvoiceDate, InvoiceAmount, InvoiceTax, Amountperpack, DONo, DODate, PackingNo, ProductNo, PartNo, PartName, CommodityCode, CommodityName, CoatingCode, CoatingName, Thick, Qty, `Case`, Weight) VALUES" &
            " ('R0001', 1, 'INV-101', '2026-11-01', 1250000, 125000, 250000, 'DO-1', '2026-10-30', '00123', 'PR1', '0456', 'Steel Coil', 'CM', 'Cold Rolled', NULL, NULL, 0.8, 5, 1, 1234.5)," &
            " ('R0001', 2, 'INV-102', '2026-11-02', 500000, 50000, 100000, 'DO-2', NULL, '00124', 'PR2', '0457', 'Steel Sheet', NULL, NULL, 'ZN', 'Zinc', 1.2, 3, 2, 800)," &
            " ('R0002', 1, 'INV-103', '2026-11-08', 750000, 75000, 150000, 'DO-3', '2026-11-07', '00125', 'PR1', '0456', 'Steel Coil', NULL, NULL, NULL, NULL, 0.8, 4, 1, 900)," &
            " ('R0003', 1, 'INV-104', '2026-11-19', 1000.5, 100.05, 200.1, 'DO-4', '2026-11-18', '00126', 'PR3', '0999', 'Plate', NULL, NULL, NULL, NULL, 2, 1, 1, 50);")
    End Sub

    ''' <summary>frmSearch as the program shows it: its default instance, for the user the menu passed.</summary>
    Public Function OpenSearch() As frmSearch
        strUserLogin = User
        Dim form As frmSearch = AppProject.Forms.frmSearch
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    ''' <summary>Closes every open form, as a person closing the program's windows.</summary>
    Public Sub CloseAll()
        Using New Dialogs()
            For Each form As Form In Application.OpenForms.Cast(Of Form).Reverse().ToList()
                form.Close()
            Next
        End Using
    End Sub

    ''' <summary>Raises a control's event as a key press or a mouse action would, e.g. Raise(box, "OnDropDown", args).</summary>
    Public Sub Raise(ByVal ctl As Control, ByVal method As String, ByVal args As Object)
        ctl.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, {args})
    End Sub

    ''' <summary>
    ''' Enter typed into the focused box: the key down (after the window's own pre-processing), its
    ''' character and the key up, the messages Mono's loop hands a control for a real key press.
    ''' </summary>
    Public Sub PressEnter(ByVal ctl As Control)
        ctl.Focus()
        For Each msg As Integer In {&H100, &H102, &H101} ' WM_KEYDOWN, WM_CHAR, WM_KEYUP
            Dim m As Message = Message.Create(ctl.Handle, msg, New IntPtr(Keys.Enter), IntPtr.Zero)
            If msg <> &H100 OrElse Not ctl.PreProcessMessage(m) Then Raise(ctl, "WndProc", m)
        Next
    End Sub

    Public Function Query(ByVal sql As String) As DataTable
        Return DAL.GetDataTable(sql)
    End Function
End Module

''' <summary>Each test starts from the fixture's data and ends with the program's windows closed.</summary>
Public MustInherit Class ProgramTest
    Implements IDisposable

    Public Sub New()
        ResetData()
    End Sub

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub
End Class

''' <summary>
''' Answers the modal windows the program opens while it is alive: each message box's text is kept
''' and the box closed; a save dialog gets SaveAs typed as its file name and is saved, or is
''' cancelled when SaveAs is not set.
''' </summary>
Friend Class Dialogs
    Implements IDisposable

    Public ReadOnly Messages As New List(Of String)
    Public SaveAs As String
    Public OfferedName As String
    Private WithEvents Poll As New Timer With {.Interval = 50, .Enabled = True}

    Private Sub Poll_Tick(sender As Object, e As EventArgs) Handles Poll.Tick
        For Each form As Form In Application.OpenForms.Cast(Of Form).ToList()
            Select Case form.GetType().Name
                Case "MessageBoxForm"
                    Messages.Add(CStr(form.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form)))
                    form.Close()
                Case "DialogForm"
                    Dim controls As List(Of Control) = AllControls(form)
                    Dim fileName As ComboBox = controls.OfType(Of ComboBox).First(Function(c) c.Text.StartsWith("AC17RcptRpt"))
                    OfferedName = fileName.Text
                    fileName.Text = SaveAs
                    controls.OfType(Of Button).First(Function(b) b.Text = If(SaveAs Is Nothing, "Cancel", "Save")).PerformClick()
            End Select
        Next
    End Sub

    Private Shared Function AllControls(ByVal parent As Control) As List(Of Control)
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(AllControls(c))).ToList()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Poll.Dispose()
    End Sub
End Class

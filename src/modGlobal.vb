Imports System.ComponentModel
Imports System.Globalization

''' <summary>
''' The values the whole program shares and the field helpers its forms call.
''' </summary>
Public Module modGlobal
    ''' <summary>The user id the suite's menu passes as the first command-line argument.</summary>
    Public strUserLogin As String
    ''' <summary>The currency of the first exported row; it decides how amounts are formatted.</summary>
    Public DefaultCurrency As String = ""

    ''' <summary>Empties the text, masked and combo boxes inside the container, at any depth.</summary>
    Public Sub clearFields(ByVal container As Control)
        For Each ctl As Control In container.Controls
            If TypeOf ctl Is TextBoxBase Then
                ctl.Text = ""
            ElseIf TypeOf ctl Is ComboBox Then
                CType(ctl, ComboBox).SelectedIndex = -1
                ctl.Text = ""
            End If
            clearFields(ctl)
        Next
    End Sub

    ''' <summary>Shows the message of a code; p1 is the field, p2 the path or master table.</summary>
    Public Sub ShowMessageBox(ByVal code As String, ByVal p1 As String, ByVal p2 As String)
        Select Case code
            Case "MANDATORY"
                MessageBox.Show(p1 & " is mandatory.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Case "NOTFOUND"
                MessageBox.Show("Data not found.", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Case "EXPORTED"
                MessageBox.Show("Data exported to " & p2 & ".", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Case "NOTREGISTERED"
                MessageBox.Show(p1 & " is not registered" & If(p2 = "", ".", " in master " & p2 & "."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Case "INVALIDDATE"
                MessageBox.Show(p1 & " must be a date in dd/MM/yyyy.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select
    End Sub

    ''' <summary>
    ''' Selects the item whose code or display text is the typed text. Empty text gives MANDATORY
    ''' and text that matches no item a not-registered message; both return False.
    ''' </summary>
    Public Function validateComboBox(ByVal cmb As ComboBox, ByVal field As String, Optional ByVal master As String = "") As Boolean
        Dim typed As String = cmb.Text.Trim
        If typed = "" Then
            ShowMessageBox("MANDATORY", field, "")
            Return False
        End If
        For i As Integer = 0 To cmb.Items.Count - 1
            Dim item As Object = cmb.Items(i)
            Dim code As String = If(cmb.ValueMember = "", "", Convert.ToString(TypeDescriptor.GetProperties(item)(cmb.ValueMember).GetValue(item)))
            If String.Equals(code, typed, StringComparison.OrdinalIgnoreCase) OrElse String.Equals(cmb.GetItemText(item), typed, StringComparison.OrdinalIgnoreCase) Then
                cmb.SelectedIndex = i
                Return True
            End If
        Next
        ShowMessageBox("NOTREGISTERED", field, master)
        Return False
    End Function

    ''' <summary>True for the empty mask or a real dd/MM/yyyy date; otherwise a message and False.</summary>
    Public Function validateDateFormat(ByVal mt As MaskedTextBox, ByVal field As String) As Boolean
        Dim value As DateTime
        If mt.Text.Replace("/", "").Trim = "" OrElse DateTime.TryParseExact(mt.Text, "dd/MM/yyyy", CultureInfo.InvariantCulture, DateTimeStyles.None, value) Then
            Return True
        End If
        ShowMessageBox("INVALIDDATE", field, "")
        Return False
    End Function

    Public Function validateMandatory(ByVal txt As Control, ByVal field As String) As Boolean
        If txt.Text.Trim = "" Then
            ShowMessageBox("MANDATORY", field, "")
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Blank for null or empty, else with thousands separators: amounts without decimals in IDR and
    ''' with two in other currencies, other values with the decimals they have.
    ''' </summary>
    Public Function FormattingNoDecimalValue(ByVal value As Object, ByVal isNoDecimal As Boolean, ByVal isAmount As Boolean) As String
        If value Is Nothing OrElse IsDBNull(value) OrElse value.ToString.Trim = "" Then Return ""
        Dim number As Decimal = CDec(value)
        If isNoDecimal OrElse (isAmount AndAlso DefaultCurrency = "IDR") Then Return number.ToString("N0")
        Return number.ToString(If(isAmount, "N2", "#,0.##########"))
    End Function

    ''' <summary>The part of a "code - name" text after the first " - ", or the whole text.</summary>
    Public Function getName(ByVal text As String) As String
        Dim at As Integer = text.IndexOf(" - ")
        Return If(at < 0, text, text.Substring(at + 3))
    End Function
End Module

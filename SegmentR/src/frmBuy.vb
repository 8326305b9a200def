Friend Class frmBuy
  Inherits System.Windows.Forms.Form
  ''' <summary>
  ''' 0 until a button is pressed, 1 once the payment page has been opened, 2 after Cancel or
  ''' rejected input.
  ''' </summary>
  Public iResult As Integer = 0
  Public sName As String = ""
  Public sCompany As String = ""
  Public sEmail As String = ""
  Public sCoupon As String = ""

  Private Sub frmBuy_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    'Shows the version number on the form
    lblVersion.Text = "Version " & My.Application.Info.Version.ToString
  End Sub

  Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
    sName = txtName.Text.Trim
    sCompany = txtCompany.Text.Trim
    sEmail = txtEmail.Text.Trim
    If chkBoxCoupon.Checked Then
      'coupon
      sCoupon = txtCoupon.Text.Trim
    Else
      ' Coupon text typed before the box was unchecked is discarded.
      sCoupon = ""
    End If
    ' Set before validation, so a rejected entry leaves 2 while the dialog stays open.
    iResult = 2
    ' All three fields must be non-empty here, which keeps the Substring calls below from
    ' throwing.
    If sName.Length = 0 Or sCompany.Length = 0 Or sEmail.Length = 0 Then
      MsgBox("Please enter a User Name, Company, and Email Address.")
      Return
    Else
      'Some basic validity checks
      Dim iLen As Integer
      Dim Char1 As String
      Dim CharF As String
      Dim At1 As Integer
      Dim AtL As Integer
      Dim Period As Integer
      'get the Email Length
      iLen = sEmail.Length
      'get the first character
      Char1 = sEmail.Substring(0, 1)
      'get the last char
      CharF = sEmail.Substring(sEmail.Length - 1)
      'get the position of the first @ in email
      At1 = sEmail.IndexOf("@")
      'get the position of the last @ in email
      AtL = sEmail.LastIndexOf("@")
      'get the position of the last . in email
      Period = sEmail.LastIndexOf(".")
      'make sure there is an @ and that it's not the first character
      'make sure there are a minimum of 6 characters 'a@b.cd'
      'first char != space or . or @
      'last char != space or . or @
      'first @ != last @
      'last . is at least 2 slots after last @
      'last . is no more than 2 slots before end of string
      If iLen < 6 Or
        Char1 = " " Or Char1 = "." Or Char1 = "@" Or
        At1 <= 0 Or Period <= 0 Or
        At1 <> AtL Or
        (Period < (AtL + 2)) Or
        (Period > (iLen - 3)) Or
        CharF = " " Or CharF = "." Or CharF = "@" Then

        MsgBox("Please enter a valid Email Addresses to receive your SegmentR Activation Code")
        Return
      End If

      'transfer to web for payment info processing 
      MayTransferToWeb()

      txtName.Text = ""
      txtCompany.Text = ""
      txtEmail.Text = ""
      iResult = 1
      ' Ending the dialog hides the form and keeps its public fields readable by the caller.
      Me.DialogResult = DialogResult.OK
    End If
    Return
  End Sub

  Private Sub MayTransferToWeb()
    'Passes the user info to the web and 
    '   transfers us to the payment processor
    Dim url As String = "http://payments.vendor.example/SegmentRPro/PurchseSegmentRPro.php"
    Dim paramstr As String = url & "?f1=" & Uri.EscapeDataString(sName) & "&f2=" & Uri.EscapeDataString(sCompany) &
                                     "&f3=" & Uri.EscapeDataString(sEmail) & "&f4=" & Uri.EscapeDataString(sCoupon) &
                                     "&f5=" & "SegmentR PRO"
    ' OpenDocument hands the URL to the default browser.
    OpenDocument(paramstr)
  End Sub

  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    iResult = 2
    Me.DialogResult = DialogResult.Cancel
  End Sub

    Private Sub chkBoxCoupon_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkBoxCoupon.CheckedChanged
        If chkBoxCoupon.Checked Then
            lblCoupon.Visible = True
            txtCoupon.Visible = True
        Else
            lblCoupon.Visible = False
            txtCoupon.Visible = False
        End If

    End Sub
End Class

Imports SH1Lib
''' <summary>
''' Runs a four-page activation wizard. It reads the server address from rs.ini and the product name
''' from pd.ini, both in the startup folder. It then checks the XML settings file poly.dll for a
''' stored key and either shows the already-activated state or walks the user through online or
''' phone activation. Keys are derived from a disk or OS serial plus the product name, and the final
''' key is written back to poly.dll.
''' </summary>
Public Class Form1

    ''' <summary>
    ''' Wizard page number from 1 to 4; Button1 (Next) and Button2 (Back) both branch on it, and 4
    ''' makes Next act as Finished.
    ''' </summary>
    Private CurrentPage As Integer
    ''' <summary>
    ''' First line of pd.ini; it is sent to the server and mixed into every locally derived key, so
    ''' the same machine gives different keys for different products.
    ''' </summary>
    Private TheProductName As String
    ''' <summary>
    ''' The 16-character key that SaveRegInfoLocal writes as S2; it must be set before that call.
    ''' </summary>
    Private TheBigKey As String
    ''' <summary>
    ''' Zero means permanent. Any other value is the number of days added to today to form the
    ''' encrypted expiry date in SaveRegInfoLocal.
    ''' </summary>
    Private TempDaysToUse As Double
    ''' <summary>
    ''' Purchase code read from S3 of an existing settings file at load; Button7 sends it to the
    ''' server's status check.
    ''' </summary>
    Private thePurchaseCode As String

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Button2 is labelled Cancel on page 1 and Back on later pages, so its caption decides between
    ''' exiting and stepping back one page.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If Button2.Text = "Cancel" Then
            Application.Exit()
        Else
            ' Page 1 has no case because it shows Cancel instead; page 4 disables Button2, so case
            ' 4 only runs if that state is reached another way.
            Select Case CurrentPage
                ' Returning to page 1 restores the Cancel caption, hides the extra exit button,
                ' and closes the phone-activation subpage in case it was open.
                Case 2
                    Page1.Visible = True
                    Page2.Visible = False
                    Page3.Visible = False
                    subPage2.Visible = False
                    Label9.Visible = True
                    Button2.Text = "Cancel"
                    Button3.Visible = False
                    ' Next may have been disabled by the phone subpage or by a zero-license result
                    ' on page 3, so each step back re-enables it.
                    Button1.Enabled = True
                    CurrentPage = 1
                Case 3
                    Page1.Visible = False
                    Page2.Visible = True
                    Page3.Visible = False
                    Button1.Enabled = True
                    CurrentPage = 2
                Case 4
                    Page1.Visible = False
                    Page2.Visible = False
                    Page3.Visible = True
                    Page4.Visible = False
                    Button1.Enabled = True
                    CurrentPage = 3
            End Select

        End If
    End Sub

    ''' <summary>
    ''' The order matters: the server address comes first, and if it fails the wizard jumps straight
    ''' to its final state. Next comes the product name, which the label text and key checks need,
    ''' then the settings file.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim xset As New XMLSettingsLib.Manager
        Dim settings As XMLSettingsLib.Settings
        Dim theDate As Date
        ' poly.dll in the startup folder is read and written as the XML settings file through
        ' XMLSettingsLib, not loaded as a library.
        Dim TheFile As New System.IO.FileInfo(Application.StartupPath & "\poly.dll")
        TheServerAddr = getRemoteServerURL()

        ' When rs.ini cannot be read, Back and exit are disabled and page 4 makes Next act as
        ' Finished, which exits.
        If TheServerAddr = "err" Then
            Button3.Enabled = False
            Button2.Enabled = False
            Button1.Text = "Finished"
            CurrentPage = 4
            Exit Sub
        End If

        '' get the current product name
        TheProductName = getProductName()

        ' getProductName returns the same err sentinel when pd.ini cannot be read.
        If TheProductName = "err" Then
            Application.Exit()
        End If

        Page1_ProgName.Text = TheProductName
        Page2_ProgName.Text = TheProductName
        Page3_ProgName.Text = TheProductName
        Page4_ProgName.Text = TheProductName

        lblCompName.Text = SystemInformation.ComputerName

        ' With no settings file the machine has never been activated; with one, an empty S2 still
        ' means no key has been stored.
        If TheFile.Exists Then
            '' we need to check to see if the key for this product is already present 
            ''in this file. If so then we need to inform the user and disable the wizard.
            settings = xset.Load(Application.StartupPath & "\poly.dll")
            ' S2 holds the stored key; an empty value leads to the not-yet-activated path with the
            ' days-left display.
            If settings.S2 = "" Then
                '' still trying to find out about this file. do what we usually do and inform
                Label6.Visible = False  '' Purchase code
                Label27.Visible = False  '' Software Update Expiration
                Label9.Visible = True
                Dim DebugRemDate As Integer
                ' A D1 value of a single pipe is taken as today, which gives zero days left; any
                ' other value is parsed here as a plain date string.
                If settings.D1 = "|" Then
                    theDate = System.DateTime.Today
                Else
                    theDate = CDate(settings.D1)
                End If
                ' DateDiff with DateInterval.Day counts calendar-day boundaries from now to the
                ' target date. For example, 23:00 today to midnight two days later gives 2, and a
                ' past date gives a negative number that the next lines show as 0.
                DebugRemDate = DateDiff(DateInterval.Day, Now, theDate)
                If DebugRemDate < 0 Then
                    lblDaysLeft.Text = 0
                Else
                    lblDaysLeft.Text = DateDiff(DateInterval.Day, Now, theDate)
                End If
                CurrentPage = 1
            Else
                '' we need to inform the user then exit back to the calling program
                Label2.Font = New Font("Arial", 14)
                Label2.ForeColor = Color.DarkBlue
                Label2.Text = "This workstation is already activated!"

                Dim ExpDate As String


                Label5.Visible = False  ''Demo Days Left
                lblDaysLeft.Visible = False  ''Days left number
                LinkLabel1.Visible = False  ''Set remote server

                ' The stored purchase code is kept in the field and the text box because
                ' getExpireDate and Button7 read them later.
                Label6.Visible = True
                Label6.Text = "Purchase Code:  " & settings.S3
                thePurchaseCode = settings.S3  '' save the purchase number for future use
                txtPurchaseCode.Text = settings.S3  '' Set the purchase number

                Label27.Visible = True
                ' getExpireDate asks the server, keyed by the purchase code just placed in the
                ' text box; on any exception it returns err, shown here as no internet.
                ExpDate = getExpireDate()
                If ExpDate = "err" Then
                    Label27.Text = "Software Update Expiration: (no internet)"
                Else
                    Label27.Text = "Software Update Expiration: " & ExpDate
                End If

                ' DetectTemp rebuilds the temporary key for this machine; if the stored key
                ' matches it, the license is temporary and the make-permanent option is offered.
                If DetectTemp(settings.S2) = "T" Then
                    '' display the temp license option
                    btnMakePerma.Visible = True
                    Label28.Visible = True
                    '' put the days left here too
                    Label5.Visible = True  '' Demo days left
                    Label5.Text = "Temp Days Left:"

                    ' For temporary licenses D1 holds the letter-encoded expiry from encryptDate,
                    ' so it is decoded before CDate. The remaining days are not clamped here and
                    ' can be negative.
                    theDate = CDate(DecryptDate(settings.D1))
                    lblDaysLeft.Visible = True
                    lblDaysLeft.Text = DateDiff(DateInterval.Day, Now, theDate)

                End If

                ' An activated machine lands on page 4 with Back and exit disabled, so Next
                ' (Finished) is the only way out.
                Button3.Enabled = False
                Button2.Enabled = False
                Button1.Text = "Finished"
                CurrentPage = 4
            End If

        Else
            '' user is trying to do this for the first time
            Label6.Visible = False
            Label9.Visible = True
            lblDaysLeft.Text = 0
            CurrentPage = 1
        End If

        '' make the picture boxes look like transparent images
        Dim theImage As New Bitmap(PictureBox1.Image)
        ' The pixel at (1,1) is taken as the background color, and every pixel of that color
        ' becomes transparent. Each image is copied into a new Bitmap first, and that copy is then
        ' assigned back to its box.
        theImage.MakeTransparent(theImage.GetPixel(1, 1))
        PictureBox1.Image = theImage

        theImage = New Bitmap(PictureBox2.Image)
        theImage.MakeTransparent(theImage.GetPixel(1, 1))
        PictureBox2.Image = theImage

        theImage = New Bitmap(PictureBox3.Image)
        theImage.MakeTransparent(theImage.GetPixel(1, 1))
        PictureBox3.Image = theImage

        theImage = New Bitmap(PictureBox4.Image)
        theImage.MakeTransparent(theImage.GetPixel(1, 1))
        PictureBox4.Image = theImage

        ' Both branches above reach this point except the early server-error exit, so the picture
        ' fix-up is skipped in that case.
        settings = Nothing
        xset = Nothing
    End Sub

    ''' <summary>
    ''' Next button: each CurrentPage value runs one step and then advances the counter, so the
    ''' counter must always match the page that is visible.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Select Case CurrentPage
            ' Page 1 to 2 shows the purchase-code entry controls after a Refresh, so the page
            ' paints before they appear.
            Case 1
                Page1.Visible = False
                Page2.Visible = True
                Page3.Visible = False
                Page4.Visible = False
                Label9.Visible = False
                Button2.Text = "Back"
                Button3.Visible = True
                CurrentPage = 2

                '' this is to make sure the page 2 is made visible first. It appears visually
                '' that this does not happen until after an event is complete. Page2 remains
                '' invisible until after the correct license is entered. This however messes
                '' up the visual appearance completely from a user interface perspective!
                Me.Refresh()
                Label10.Visible = True  '' ask user to enter their purchase code
                txtPurchaseCode.Visible = True
                Button4.Visible = True  '' Add button to phone activation
                Label15.Visible = True  '' Click the button I message
                Label14.Visible = True  '' Or entry message CODE
                Label16.Visible = True  '' Message Label
                Me.txtPurchaseCode.Focus()

            ' Page 2 validates the purchase code against the server in two steps, and only then
            ' fetches customer and license details.
            Case 2
                Dim theCount As Integer
                Dim theLic As Integer

                ' The Refresh paints Searching before the blocking web calls; the empty check
                ' after it overwrites that text with Required.
                Label16.Text = "Searching..."
                Me.Refresh()

                If txtPurchaseCode.Text = "" Then
                    Label16.Text = "Required!"
                    Exit Sub
                End If

                Cursor = Cursors.WaitCursor  '' let the user know something is going on

                ' Both checks catch connection errors, show a message box and return False, so an
                ' unreachable server also ends with the not-found or not-registered text.
                If CheckForPurchaseCode() = False Then
                    Label16.Text = "Purchase Code Not Found!"
                    Cursor = Cursors.Default
                    Exit Sub
                End If

                '' check if this is a valid purchase code for this program
                '' if our code gets here then we need to let the user know!
                If CheckForValidProduct() = False Then
                    Label16.Text = "Purchase Code not registered for this product!"
                    Cursor = Cursors.Default
                    Exit Sub
                End If

                Cursor = Cursors.Default
                Label16.Text = ""   ''clear message

                ' These calls have no Try block, unlike the two checks above, so a server
                ' exception here leaves the click handler.
                lblCustomerName.Text = getCustomerName()
                theCount = LicPurchased()
                theLic = LicRemain()

                lblPurchased.Text = theCount
                ' Used is derived as purchased minus remaining, e.g. 5 purchased and 2 remaining
                ' shows 3 used.
                lblUsed.Text = theCount - theLic
                lblRemain.Text = theLic

                lblExpire.Text = getExpireDate()

                '' Now that we have the license:
                '' First Make Sure we have a valid purchase Number
                '' Second Make sure that this purchase code is valid for this product
                ''

                Page1.Visible = False
                Page2.Visible = False
                Page3.Visible = True
                Page4.Visible = False

                ' With no licenses left Next is disabled on page 3, so activation cannot start;
                ' Back re-enables it.
                If theLic > 0 Then
                    lblActivateMessage.Text = "Click Next to Activate"
                Else
                    lblActivateMessage.Text = "No License Remaining. Contact Vendor to Purchase."
                    Button1.Enabled = False
                End If

                CurrentPage = 3

            ' Page 3 shows page 4 first and then activates. The local file is written only when
            ' ProcessActivation does not return err.
            Case 3
                Dim Success As String

                Page1.Visible = False
                Page2.Visible = False
                Page3.Visible = False
                Page4.Visible = True

                ' ProcessActivation sets TheBigKey and TempDaysToUse, which SaveRegInfoLocal then
                ' reads.
                Success = ProcessActivation()
                If Success = "err" Then
                    Label17.Text = "An error occured while activating."
                    Label35.Text = "Please contact the vendor or try again."

                Else

                    SaveRegInfoLocal()

                End If

                ' Whether activation succeeded or failed, page 4 leaves only Finished enabled.
                Button2.Enabled = False
                Button3.Enabled = False
                Button1.Text = "Finished"
                Label17.Visible = True
                Label35.Visible = True

                CurrentPage = 4
            Case 4
                Application.Exit()
        End Select
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Asks the server whether the typed purchase code is registered for TheProductName; any
    ''' exception becomes False after a message box.
    ''' </summary>
    Private Function CheckForValidProduct() As Boolean
        Dim theValue As Boolean
        Dim RegServer As WebRegister.WebRegister

        RegServer = New WebRegister.WebRegister
        RegServer.Url = TheServerAddr
        Try
            theValue = RegServer.IsProductValid(txtPurchaseCode.Text, TheProductName)
        Catch ex As Exception
            MsgBox("Connection to the Fabrikam Activation server can not be estibished.", MsgBoxStyle.Critical, "Activation Wizard")
            theValue = False
        End Try

        Return theValue

    End Function

    ''' <summary>
    ''' Asks the server whether the typed purchase code belongs to a known customer; any exception
    ''' becomes False after a message box.
    ''' </summary>
    Private Function CheckForPurchaseCode() As Boolean
        Dim theValue As Boolean
        Dim RegServer As WebRegister.WebRegister

        RegServer = New WebRegister.WebRegister
        RegServer.Url = TheServerAddr
        Try
            theValue = RegServer.LocateCustomer(txtPurchaseCode.Text)
        Catch ex As Exception
            MsgBox("Connection to the Fabrikam Activation server can not be estibished.", MsgBoxStyle.Critical, "Activation Wizard")
            theValue = False
        End Try

        Return theValue

    End Function

    ''' <summary>
    ''' Each server helper builds a new WebRegister proxy and points it at TheServerAddr before
    ''' calling it.
    ''' </summary>
    Private Function getCustomerName() As String
        Dim theValue As String
        Dim RegServer As WebRegister.WebRegister
        RegServer = New WebRegister.WebRegister
        RegServer.Url = TheServerAddr
        theValue = RegServer.CustomerName(txtPurchaseCode.Text)
        Return theValue
    End Function

    ''' <summary>
    ''' Returns the server's expiration text for the typed purchase code, or the err sentinel on any
    ''' exception, so callers must compare against err.
    ''' </summary>
    Private Function getExpireDate() As String
        Dim theValue As String
        Dim RegServer As WebRegister.WebRegister

        RegServer = New WebRegister.WebRegister
        RegServer.Url = TheServerAddr
        Try
            theValue = RegServer.GetExpiration(txtPurchaseCode.Text)
        Catch ex As Exception
            theValue = "err"
        End Try
        Return theValue
    End Function

    ''' <summary>
    ''' The server reply goes through CInt, so a non-numeric reply raises a conversion error.
    ''' </summary>
    Private Function LicPurchased() As Integer
        Dim theValue As Integer
        Dim RegServer As WebRegister.WebRegister
        RegServer = New WebRegister.WebRegister
        RegServer.Url = TheServerAddr
        theValue = CInt(RegServer.LicensePurchased(txtPurchaseCode.Text))
        Return theValue
    End Function

    ''' <summary>
    ''' The value returned here is also used by Button1 to compute the used count and to decide
    ''' whether Next stays enabled.
    ''' </summary>
    Private Function LicRemain() As Integer
        Dim theValue As Integer
        Dim RegServer As WebRegister.WebRegister
        RegServer = New WebRegister.WebRegister
        RegServer.Url = TheServerAddr
        theValue = CInt(RegServer.LicenseRemaining(txtPurchaseCode.Text))
        Return theValue
    End Function

    ''' <summary>
    ''' Returns ok or err. It registers this machine with the server under the purchase code's
    ''' status and leaves the derived key in TheBigKey and the temp-day count in TempDaysToUse for
    ''' SaveRegInfoLocal.
    ''' </summary>
    Private Function ProcessActivation() As String
        Dim RegServer As WebRegister.WebRegister
        Dim sh1 As SH1Lib.Crypto
        Dim HDserNum As String
        Dim theKey As String
        Dim CallResult As String
        Dim CallStatus As String
        Dim theReturn As String

        RegServer = New WebRegister.WebRegister
        RegServer.Url = TheServerAddr
        sh1 = New SH1Lib.Crypto

        '' Get serial number
        HDserNum = Trim(sh1.getHDSerial())
        ' The machine identifier is the trimmed disk serial; when that is empty, the OS serial
        ' from its eleventh character onward is used. Every key routine in this class repeats this
        ' rule, so the keys only match if all copies stay the same.
        If HDserNum = "" Then
            HDserNum = Mid(sh1.getOSSerial, 11)
        End If

        '' Determine if the product is registered before? [usually with a temp license]

        CallStatus = RegServer.CheckStatus(txtPurchaseCode.Text)


        ' The server status decides the branch: T registers a temporary license and P a purchased
        ' one, while X (expired) returns err without contacting the server again.
        Select Case CallStatus



            Case "T"    '' This is a temp license
                ' The number of temporary days comes from the server and later becomes the
                ' encrypted expiry date in D1.
                TempDaysToUse = CDbl(RegServer.HowManyTempDays(txtPurchaseCode.Text))
                ' The machine's registration must be saved on the server and answered with ok
                ' before the key is requested.
                CallResult = RegServer.SaveRegistationInfo(txtPurchaseCode.Text, SystemInformation.ComputerName, HDserNum, "T")
                If CallResult = "ok" Then
                    theKey = RegServer.Register_T(HDserNum, TheProductName)
                    ' The key is normalised to 16 characters: upper-case, then slash to Z,
                    ' backslash to A and plus to P. For example ab/cd+ef\gh12345 becomes
                    ' ABZCDPEFAGH12345. Substring needs at least 16 characters. DetectTemp,
                    ' Button5 and btnGO use the same steps, so their comparisons only match if all
                    ' copies agree.
                    TheBigKey = theKey.Substring(0, 16)
                    TheBigKey = TheBigKey.ToUpper
                    TheBigKey = TheBigKey.Replace("/", "Z")
                    TheBigKey = TheBigKey.Replace("\", "A")
                    TheBigKey = TheBigKey.Replace("+", "P")
                    theReturn = "ok"
                Else
                    theReturn = "err"
                End If

            Case "P"    '' This is a purchased license
                ' Zero days makes SaveRegInfoLocal write empty dates, which marks the license as
                ' permanent.
                TempDaysToUse = 0
                CallResult = RegServer.SaveRegistationInfo(txtPurchaseCode.Text, SystemInformation.ComputerName, HDserNum, "P")
                If CallResult = "ok" Then
                    theKey = RegServer.Register(HDserNum, TheProductName)
                    TheBigKey = theKey.Substring(0, 16)
                    TheBigKey = TheBigKey.ToUpper
                    TheBigKey = TheBigKey.Replace("/", "Z")
                    TheBigKey = TheBigKey.Replace("\", "A")
                    TheBigKey = TheBigKey.Replace("+", "P")
                    theReturn = "ok"
                Else
                    theReturn = "err"
                End If

            Case "X"    '' This purchase code or license has expired

                theReturn = "err"

        End Select

        Return theReturn
    End Function

    ''' <summary>
    ''' Overwrites poly.dll with the product name, machine identifier (S1), TheBigKey (S2), the
    ''' typed purchase code (S3) and the server address. TheBigKey and TempDaysToUse must be set
    ''' before the call.
    ''' </summary>
    Private Sub SaveRegInfoLocal()
        Dim xset As New XMLSettingsLib.Manager
        Dim settings As New XMLSettingsLib.Settings
        Dim sh1 As SH1Lib.Crypto
        Dim HDserNum As String
        Dim TheExDate As String

        sh1 = New SH1Lib.Crypto

        ' The identifier is recomputed here rather than passed in, so it uses the same
        ' disk-then-OS-serial rule as the key derivation.
        HDserNum = Trim(sh1.getHDSerial())
        If HDserNum = "" Then
            HDserNum = Mid(sh1.getOSSerial, 11)
        End If

        '' Save the Info using XMLSettingsLib
        settings.ProductName = TheProductName
        settings.S1 = HDserNum
        settings.S2 = TheBigKey
        settings.S3 = txtPurchaseCode.Text
        ' For a permanent license D1 and D2 are empty. For a temporary one D1 is the
        ' letter-encoded expiry and D2 the plain start date; Form1_Load decodes D1 only in the
        ' temporary case.
        If TempDaysToUse = 0 Then
            settings.D1 = ""
            settings.D2 = ""
        Else
            ' The date from AddDays is passed to a String parameter, so it goes through an
            ' implicit string conversion before encryptDate parses it back.
            TheExDate = encryptDate(Date.Today.AddDays(TempDaysToUse))
            settings.D1 = TheExDate
            settings.D2 = System.DateTime.Today.ToShortDateString
        End If

        settings.ServerAddr = TheServerAddr

        ' The settings file is written in the startup folder, where Form1_Load looks for it.
        xset.Save(settings, Application.StartupPath & "\poly.dll")

        settings = Nothing
        xset = Nothing
    End Sub

    ''' <summary>
    ''' Letter-encodes a date: it is formatted as eight MMddyyyy digits and each digit d becomes the
    ''' letter at index d in the A to J table, so the digits 0307 become ADAH.
    ''' </summary>
    Private Function encryptDate(ByVal Thedate As String) As String
        Dim Numbers(9) As String
        Dim dateValue As Date
        Dim DateString As String
        Dim theValue As String
        Dim counter As Integer

        Numbers(0) = "A"
        Numbers(1) = "B"
        Numbers(2) = "C"
        Numbers(3) = "D"
        Numbers(4) = "E"
        Numbers(5) = "F"
        Numbers(6) = "G"
        Numbers(7) = "H"
        Numbers(8) = "I"
        Numbers(9) = "J"

        dateValue = CDate(Thedate)
        DateString = dateValue.ToString("MMddyyyy")

        For counter = 1 To Len(DateString)
            ' Each single-character substring is implicitly converted to an Integer to index the
            ' table.
            theValue = theValue & Numbers(Mid(DateString, counter, 1))
        Next

        Return theValue
    End Function

    ''' <summary>
    ''' Reverses encryptDate: letters A to J become digits 0 to 9, any other character is dropped,
    ''' and slashes are inserted according to how many digits remain.
    ''' </summary>
    Private Function DecryptDate(ByVal Thedate As String) As String
        '' this converts letters to numbers
        Dim Numbers(9) As String
        Dim theValue As String
        Dim counter As Integer
        Dim tempStr() As String
        Dim theLetter As String

        Numbers(0) = "A"
        Numbers(1) = "B"
        Numbers(2) = "C"
        Numbers(3) = "D"
        Numbers(4) = "E"
        Numbers(5) = "F"
        Numbers(6) = "G"
        Numbers(7) = "H"
        Numbers(8) = "I"
        Numbers(9) = "J"

        For counter = 1 To Len(Thedate)
            theLetter = Mid(Thedate, counter, 1)
            Select Case theLetter
                Case "A"
                    theValue = theValue & "0"
                Case "B"
                    theValue = theValue & "1"
                Case "C"
                    theValue = theValue & "2"
                Case "D"
                    theValue = theValue & "3"
                Case "E"
                    theValue = theValue & "4"
                Case "F"
                    theValue = theValue & "5"
                Case "G"
                    theValue = theValue & "6"
                Case "H"
                    theValue = theValue & "7"
                Case "I"
                    theValue = theValue & "8"
                Case "J"
                    theValue = theValue & "9"
            End Select
        Next

        ' Eight digits give MM/dd/yyyy (12345678 becomes 12/34/5678), seven give M/dd/yyyy, and
        ' six give M/d/yyyy; any other length is returned without slashes.
        Select Case Len(theValue)
            Case 6
                ReDim tempStr(4)
                tempStr(0) = Mid(theValue, 1, 1)
                tempStr(1) = "/"
                tempStr(2) = Mid(theValue, 2, 1)
                tempStr(3) = "/"
                tempStr(4) = Mid(theValue, 3, 4)
                theValue = String.Concat(tempStr)
            Case 7
                ReDim tempStr(4)
                tempStr(0) = Mid(theValue, 1, 1)
                tempStr(1) = "/"
                tempStr(2) = Mid(theValue, 2, 2)
                tempStr(3) = "/"
                tempStr(4) = Mid(theValue, 4, 4)
                theValue = String.Concat(tempStr)
            Case 8
                ReDim tempStr(4)
                tempStr(0) = Mid(theValue, 1, 2)
                tempStr(1) = "/"
                tempStr(2) = Mid(theValue, 3, 2)
                tempStr(3) = "/"
                tempStr(4) = Mid(theValue, 5, 4)
                theValue = String.Concat(tempStr)
        End Select

        Return theValue
    End Function

    ''' <summary>
    ''' Returns the first line of rs.ini as the web service address. An empty file yields Nothing
    ''' from ReadLine, and any read error shows a message and returns the err sentinel.
    ''' </summary>
    Private Function getRemoteServerURL() As String
        Dim objReader As System.IO.StreamReader
        Dim aLine As String
        Try
            objReader = New System.IO.StreamReader(Application.StartupPath & "\rs.ini")
            aLine = objReader.ReadLine
            objReader.Close()

            Return aLine
        Catch eat As Exception
            MsgBox("The required file rs.ini could not be read." & vbCr & vbCr & eat.Message, MsgBoxStyle.Critical, "Activation Wizard")
            Return "err"
        End Try
    End Function

    ''' <summary>
    ''' Reads the product name from the first line of pd.ini the same way getRemoteServerURL reads
    ''' rs.ini, including the err sentinel on failure.
    ''' </summary>
    Private Function getProductName() As String
        '' this is no longer hard coded. Just in case this is from a distributor
        '' So to protect the bottom line, this information needs to be in a file
        '' that can be changed at a later date if required.
        Dim objReader As System.IO.StreamReader
        Dim aLine As String
        Try
            objReader = New System.IO.StreamReader(Application.StartupPath & "\pd.ini")
            aLine = objReader.ReadLine
            objReader.Close()

            Return aLine
        Catch eat As Exception
            MsgBox("The required file pd.ini could not be read." & vbCr & vbCr & eat.Message, MsgBoxStyle.Critical, "Activation Wizard")
            Return "err"
        End Try
    End Function

    ''' <summary>
    ''' Opens the SetAddr dialog modally. The server address already loaded into TheServerAddr is
    ''' not re-read here after the dialog closes.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim TheChanger As SetAddr

        TheChanger = New SetAddr
        TheChanger.ShowDialog()
        TheChanger.Activate()


    End Sub

    ''' <summary>
    ''' Switches page 2 to phone activation. It shows the system code and PC name for the user to
    ''' read out, and hides the online purchase-code controls.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim sh1 As SH1Lib.Crypto
        Dim HDserNum As String

        sh1 = New SH1Lib.Crypto

        Cursor = Cursors.WaitCursor  '' let the user know something is going on

        subPage2.Visible = True

        '' Fill in the blanks. Get the PCName and the system code
        HDserNum = Trim(sh1.getHDSerial())
        If HDserNum = "" Then
            HDserNum = Mid(sh1.getOSSerial, 11)
        End If
        txtSystemCode.Text = "System Code:  " & HDserNum
        lblPCName.Text = "PC Name:  " & SystemInformation.ComputerName

        sh1 = Nothing

        Label10.Visible = False
        txtPurchaseCode.Visible = False
        Button4.Visible = False
        Label15.Visible = False
        Label14.Visible = False
        Label16.Visible = False

        ' Next stays disabled during phone activation; Button5 completes it, and Back on page 2
        ' re-enables Next.
        Button1.Enabled = False
        Cursor = Cursors.Default  '' set the icon back to normal
    End Sub


    ''' <summary>
    ''' Checks a phone-supplied key offline. It builds the expected permanent and temporary keys
    ''' from this machine's identifier plus the product name, then compares them with the four typed
    ''' sections.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim sh1 As SH1Lib.Crypto
        Dim HDserNum As String
        Dim theblk1 As String
        Dim theblk2 As String
        Dim TheIncomingKey As String

        sh1 = New SH1Lib.Crypto

        HDserNum = Trim(sh1.getHDSerial())
        If HDserNum = "" Then
            HDserNum = Mid(sh1.getOSSerial, 11)
        End If

        ' Both keys are normalised like the server keys, so a key typed in upper case with Z, A
        ' and P in place of those symbols can match.
        Dim strResult As String = sh1.Encrypt(HDserNum & TheProductName, "<PERMANENT_LICENSE_KEY>")
        theblk1 = strResult.Substring(0, 16)
        theblk1 = theblk1.ToUpper
        theblk1 = theblk1.Replace("/", "Z")
        theblk1 = theblk1.Replace("\", "A")
        theblk1 = theblk1.Replace("+", "P")
        Dim strResultback As String = sh1.Encrypt(HDserNum & TheProductName, "<TEMP_LICENSE_KEY>")
        theblk2 = strResultback.Substring(0, 16)
        theblk2 = theblk2.ToUpper
        theblk2 = theblk2.Replace("/", "Z")
        theblk2 = theblk2.Replace("\", "A")
        theblk2 = theblk2.Replace("+", "P")

        ' The four sections are joined with no separator, so together they must give exactly the
        ' 16 normalised characters.
        TheIncomingKey = Section1.Text & Section2.Text & Section3.Text & Section4.Text

        '' we can detect if this is a temp license by which keys is entered
        '' the blk2 will be a temp license

        Select Case TheIncomingKey
            ' A match with the permanent key saves with zero temp days; the typed phone purchase
            ' code goes into txtPurchaseCode because SaveRegInfoLocal stores that text as S3.
            Case theblk1
                TempDaysToUse = 0
                TheBigKey = theblk1
                txtPurchaseCode.Text = PurchaseCodeByPhone.Text
                subPage2.Visible = False
                Page1.Visible = False
                Page2.Visible = False
                Page3.Visible = False
                Page4.Visible = True
                SaveRegInfoLocal()

                Button2.Enabled = False
                Button3.Enabled = False
                Button1.Enabled = True
                Button1.Text = "Finished"
                Label17.Visible = True
                Label35.Visible = True

                CurrentPage = 4

            Case theblk2
                ' A match with the temporary key saves a fixed 120-day expiry, unlike online
                ' activation, where the server supplies the number of days.
                TempDaysToUse = 120
                TheBigKey = theblk2
                txtPurchaseCode.Text = PurchaseCodeByPhone.Text
                subPage2.Visible = False
                Page1.Visible = False
                Page2.Visible = False
                Page3.Visible = False
                Page4.Visible = True
                SaveRegInfoLocal()
                Button2.Enabled = False
                Button3.Enabled = False
                Button1.Enabled = True
                Button1.Text = "Finished"
                Label17.Visible = True
                Label35.Visible = True
                CurrentPage = 4

            ' On a mismatch nothing is saved and the phone subpage stays open for another try.
            Case Else
                MsgBox("Activation code error please repeat the process!", MsgBoxStyle.Critical, "Activation Wizard")

        End Select

    End Sub

    ''' <summary>
    ''' Returns T when the given stored key equals the temporary key rebuilt for this machine and
    ''' product, otherwise P, so any non-matching or empty key counts as P.
    ''' </summary>
    Private Function DetectTemp(ByVal CurLic As String) As String
        Dim sh1 As SH1Lib.Crypto
        Dim HDserNum As String
        Dim theblk2 As String

        sh1 = New SH1Lib.Crypto

        HDserNum = Trim(sh1.getHDSerial())
        If HDserNum = "" Then
            HDserNum = Mid(sh1.getOSSerial, 11)
        End If

        theblk2 = sh1.Encrypt(HDserNum & TheProductName, "<TEMP_LICENSE_KEY>")

        ' Mid does not throw when the result is shorter than 16 characters, unlike the Substring
        ' used in the other key routines.
        theblk2 = Mid(theblk2, 1, 16)
        theblk2 = theblk2.ToUpper
        theblk2 = theblk2.Replace("/", "Z")
        theblk2 = theblk2.Replace("\", "A")
        theblk2 = theblk2.Replace("+", "P")


        If CurLic = theblk2 Then
            Return "T"
        Else
            Return "P"
        End If
    End Function

    ''' <summary>
    ''' Shows the two panels holding the online (Button7) and manual-key (btnGO) ways of making a
    ''' temporary license permanent.
    ''' </summary>
    Private Sub btnMakePerma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMakePerma.Click
        '' make it so customer wants to make their temp license permanent
        pnl1.Visible = True
        pnl2.Visible = True
    End Sub

    ''' <summary>
    ''' Online upgrade from temporary to permanent. The server must already report the purchase code
    ''' as P; then a new permanent key is requested, the server record is updated, and only after
    ''' that is the local file rewritten.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim MyReg As WebRegister.WebRegister
        Dim xset As New XMLSettingsLib.Manager
        Dim sh1 As SH1Lib.Crypto
        Dim HDserNum As String
        Dim NewKey As String
        Dim CheckIfTemp As String
        Dim CanWeDoThis As String

        MyReg = New WebRegister.WebRegister
        MyReg.Url = TheServerAddr
        sh1 = New SH1Lib.Crypto

        Label29.Visible = True
        Me.Refresh()

        '' Make sure that this is not a permanent license
        CheckIfTemp = MyReg.CheckStatus(thePurchaseCode)
        ' A status still at T means the upgrade is not yet approved on the server, so the handler
        ' stops without changing anything.
        If CheckIfTemp = "T" Then
            '' This is not supposed to happen!
            '' give the user a helpful message and exit
            MsgBox("Your account is still in a temporary status. Please contact your sales representative or Fabrikam Software at 555-555-0100.", MsgBoxStyle.OkOnly, "Activation Wizard")
            Label29.Visible = False
            Exit Sub
        End If
        If CheckIfTemp = "P" Then
            '' We can now make this permanent

            '' 1. get the new serial number
            HDserNum = Trim(sh1.getHDSerial())
            If HDserNum = "" Then
                HDserNum = Mid(sh1.getOSSerial, 11)
            End If

            '' 2. get the NEW key for this mac
            NewKey = MyReg.Register(HDserNum, TheProductName)

            ' Same 16-character normalisation as in ProcessActivation.
            TheBigKey = NewKey.Substring(0, 16)
            TheBigKey = TheBigKey.ToUpper
            TheBigKey = TheBigKey.Replace("/", "Z")
            TheBigKey = TheBigKey.Replace("\", "A")
            TheBigKey = TheBigKey.Replace("+", "P")

            '' 3. register this new key with the server
            CanWeDoThis = MyReg.UpdateStatusInfo(txtPurchaseCode.Text, HDserNum, "P")

            ' The local file is rewritten only after the server accepts the update, so a failure
            ' leaves the stored temporary key in place.
            If CanWeDoThis <> "ok" Then
                MsgBox("An error occured while trying to make your license permanent. Please contact your sales representative or Fabrikam Software at 555-555-0100.", MsgBoxStyle.OkOnly, "Activation Wizard")
                Label29.Visible = False
                Exit Sub
            End If


            '' 3a. modify the file with new info
            TempDaysToUse = 0
            ' With TempDaysToUse at zero, SaveRegInfoLocal clears both dates, and the new
            ' TheBigKey no longer matches in DetectTemp on the next load.
            SaveRegInfoLocal()

            '' 4. All Done. inform customer and change GUI
            MsgBox("The license for this workstation is now permanent!", MsgBoxStyle.OkOnly, "Activation Wizard")
            Label29.Visible = False
            btnMakePerma.Visible = False
            Label28.Visible = False
            Label5.Visible = False
            lblDaysLeft.Visible = False
            pnl1.Visible = False
            pnl2.Visible = False
            '' done here
        End If

        Exit Sub
    End Sub

    Private Sub LinkPaste_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkPaste.LinkClicked
        'Checks whether the Data is in Text Format.
        If Clipboard.GetDataObject().GetDataPresent(DataFormats.Text) Then
            ' Dashes are removed and the text is split into four groups of four; characters past
            ' the sixteenth are dropped.
            Dim str1 As String = Clipboard.GetDataObject().GetData(DataFormats.Text).ToString()
            str1 = str1.Replace("-", "")
            ' Mid returns an empty string when the start is past the end, so short input just
            ' leaves later boxes empty; four characters or fewer go whole into Box1.
            If Len(str1) > 4 Then
                Try
                    Box1.Text = Mid(str1, 1, 4)
                    Box2.Text = Mid(str1, 5, 4)
                    Box3.Text = Mid(str1, 9, 4)
                    Box4.Text = Mid(str1, 13, 4)
                    btnGO.Focus()
                Catch ex As Exception
                    Exit Sub
                End Try
            Else
                Box1.Text = str1
            End If
        End If
    End Sub

    Private Sub LinkPaste2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkPaste2.LinkClicked
        'Checks whether the Data is in Text Format.  
        If Clipboard.GetDataObject().GetDataPresent(DataFormats.Text) Then
            ' Dashes are not removed here, so the clipboard text must be the bare characters for
            ' the four sections to line up.
            Dim str2 As String = Clipboard.GetDataObject().GetData(DataFormats.Text).ToString()
            If Len(str2) > 4 Then
                Try
                    Section1.Text = Mid(str2, 1, 4)
                    Section2.Text = Mid(str2, 5, 4)
                    Section3.Text = Mid(str2, 9, 4)
                    Section4.Text = Mid(str2, 13, 4)
                    Button5.Focus()
                Catch ex As Exception
                    Exit Sub
                End Try
            Else
                Section1.Text = str2
            End If

        End If

    End Sub

    ''' <summary>
    ''' Manual upgrade to permanent. The four boxes are compared with the permanent key derived
    ''' locally from this machine and product, and on a match the file is saved with zero temp days.
    ''' </summary>
    Private Sub btnGO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGO.Click
        Dim sh1 As SH1Lib.Crypto
        Dim HDserNum As String
        Dim theKey As String

        sh1 = New SH1Lib.Crypto

        Label29.Visible = True
        Me.Refresh()

        ' All four boxes must be non-empty before any key is derived.
        If Box1.Text = "" Or Box2.Text = "" Or Box3.Text = "" Or Box4.Text = "" Then
            MsgBox("Please enter a valid licenase key!", MsgBoxStyle.Critical, "Activation Wizard")
            Label29.Visible = False
        Else
            '' concatinate
            TheBigKey = Box1.Text & Box2.Text & Box3.Text & Box4.Text

            '' Prepare to encrypt

            '' Get the serial from the disk and make sure it is okay
            HDserNum = Trim(sh1.getHDSerial())
            ' Same identifier rule as everywhere else, so the expected key matches the one built
            ' in Button5.
            If HDserNum = "" Then
                HDserNum = Mid(sh1.getOSSerial, 11)
            End If

            Dim strResult As String = sh1.Encrypt(HDserNum & TheProductName, "<PERMANENT_LICENSE_KEY>")

            '' Create a string to contain the result of the completed encryption
            theKey = strResult.Substring(0, 16)
            theKey = theKey.ToUpper
            theKey = theKey.Replace("/", "Z")
            theKey = theKey.Replace("\", "A")
            theKey = theKey.Replace("+", "P")

            ' TheBigKey already holds the typed key; on a mismatch it is not saved, and only a
            ' match calls SaveRegInfoLocal.
            If TheBigKey = theKey Then
                TempDaysToUse = 0
                SaveRegInfoLocal()
                MsgBox("The license for this workstation is now permanent!", MsgBoxStyle.OkOnly, "Activation Wizard")
                Label29.Visible = False
                btnMakePerma.Visible = False
                Label28.Visible = False
                Label5.Visible = False
                lblDaysLeft.Visible = False
                pnl1.Visible = False
                pnl2.Visible = False
            Else
                MsgBox("Activation code error please repeat the process!", MsgBoxStyle.Critical, "Activation Wizard")
            End If
        End If
    End Sub

End Class

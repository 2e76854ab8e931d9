Imports System.Threading
Imports System.Globalization

Imports valviRel.Tools.Globals.Messages
Imports valviRel.Tools.Globals.Registry
Imports valviRel.Tools.Globals
Imports valviRel.Tools

''' <summary>
''' Entry point and helpers that work on the single frmMain and on the shared state in
''' GlobalVar; the culture, licence and web addresses all come from the curReg key.
''' </summary>
Module Module1

#Region "Main - Lancement du programme"

#End Region

    ''' <summary>
    ''' Reads the saved culture name, or en-CA when none is stored, makes it the UI culture and
    ''' caches its DateTimeFormatInfo in dfi for AssignTimeFormat.
    ''' </summary>
    Sub Main()
        Try
            ' Get the Current Language
            curLanguage = CStr(curReg.ReadRegKey("CurrentLanguage", "en-CA"))
            ' False uses the culture's own formats rather than the user's Control Panel
            ' overrides; an unknown culture name throws here, and Main then ends in the catch
            ' below.
            Thread.CurrentThread.CurrentUICulture = New CultureInfo(curLanguage, False)

            ' Get the new DateTimeFormatInfo
            dfi = CType(Thread.CurrentThread.CurrentUICulture.GetFormat(GetType(DateTimeFormatInfo)), DateTimeFormatInfo)

            Application.EnableVisualStyles()
            Application.DoEvents()

            frmMain = New frm_Main

            ' passPWD starts False in GlobalVar; unless it is True once frmMain has been
            ' constructed, Main returns without starting the message loop.
            If Not passPWD = True Then
                Application.Exit()
                Application.ExitThread()
                Return
            End If

            Application.Run(frmMain)
        Catch ex As Exception
            LogMessage(ex, "Module1.Main", LogStyles.Information, "valviRel")
        End Try
    End Sub

    ''' <summary>
    ''' Relabels thisForm and always refreshes frmMain's day labels and time pickers from dfi,
    ''' so Main must have set dfi first; a call for any other form relabels frmMain as well.
    ''' </summary>
    Public Sub AssignTimeFormat(ByVal thisForm As Form)

        Dim tmpTime As String = dfi.ShortTimePattern
        ' InfoLoaded is held False while frmMain is relabelled, then restored to this captured
        ' value.
        Dim tmpInfoLoaded As Boolean = frmMain.InfoLoaded

        Try

            If Not thisForm.GetType Is GetType(frm_Main) Then
                frmMain.InfoLoaded = False
                ToolTip1.RemoveAll()
                tmpResources = New System.Resources.ResourceManager(GetType(frm_Main))
                SetText2Control(frmMain)
                frmMain.InfoLoaded = tmpInfoLoaded
            End If

            frmMain.ToolTip1.RemoveAll()

            ' tmpResources is module-wide and is switched to each form's resources just before
            ' that form goes to SetText2Control, so these steps must keep their order.
            tmpResources = New System.Resources.ResourceManager(thisForm.GetType)

            SetText2Control(thisForm)

            'Write the DateLabel

            frmMain.lbl_Sunday.Text = StrConv(dfi.DayNames(0), VbStrConv.ProperCase)
            ' DayNames starts at Sunday like DayOfWeek, so indexes 1 to 6 are Monday to
            ' Saturday; ProperCase turns lower-case names such as fr-CA lundi into Lundi.
            frmMain.lbl_Monday.Text = StrConv(dfi.DayNames(1), VbStrConv.ProperCase)
            frmMain.lbl_Tuesday.Text = StrConv(dfi.DayNames(2), VbStrConv.ProperCase)
            frmMain.lbl_Wednesday.Text = StrConv(dfi.DayNames(3), VbStrConv.ProperCase)
            frmMain.lbl_Thursday.Text = StrConv(dfi.DayNames(4), VbStrConv.ProperCase)
            frmMain.lbl_Friday.Text = StrConv(dfi.DayNames(5), VbStrConv.ProperCase)
            frmMain.lbl_Saturday.Text = StrConv(dfi.DayNames(6), VbStrConv.ProperCase)

            ' Write the TimeLabel according to the Current Culture 
            frmMain.dtp_FridayFrom.CustomFormat = tmpTime
            ' Each From and To picker takes the culture's short time pattern, e.g. en-US h:mm
            ' tt shows 9:30 PM.
            frmMain.dtp_FridayTo.CustomFormat = tmpTime
            frmMain.dtp_MondayFrom.CustomFormat = tmpTime
            frmMain.dtp_MondayTo.CustomFormat = tmpTime
            frmMain.dtp_SaturdayFrom.CustomFormat = tmpTime
            frmMain.dtp_SaturdayTo.CustomFormat = tmpTime
            frmMain.dtp_SundayFrom.CustomFormat = tmpTime
            frmMain.dtp_SundayTo.CustomFormat = tmpTime
            frmMain.dtp_ThursdayFrom.CustomFormat = tmpTime
            frmMain.dtp_ThursdayTo.CustomFormat = tmpTime
            frmMain.dtp_TuesdayFrom.CustomFormat = tmpTime
            frmMain.dtp_TuesdayTo.CustomFormat = tmpTime
            frmMain.dtp_WednesdayFrom.CustomFormat = tmpTime
            frmMain.dtp_WednesdayTo.CustomFormat = tmpTime

        Catch ex As Exception
            LogMessage(ex, "Module1.AssignTimeFormat", LogStyles.Information, "valviRel")
        Finally
            tmpTime = Nothing
            tmpInfoLoaded = False
        End Try
    End Sub

    ''' <summary>
    ''' Shows thisForm and fades it in when goHigher is True or out when False, sleeping speed
    ''' milliseconds per step on the calling thread. Each step moves Opacity by index/100, so
    ''' from Incrementation 1 the steps are 0.01, 0.02, 0.03 and cover the full range after 14;
    ''' the loop still runs to 100, about one second at speed 10, and above 100 it is skipped.
    ''' </summary>
    Public Sub opacityEffect(ByVal thisForm As Form, ByVal Incrementation As Integer, ByVal speed As Integer, ByVal goHigher As Boolean)
        Try
            Dim index As Integer
            If Not goHigher Then
                thisForm.Opacity = 1
                thisForm.Show()

                For index = Incrementation To 100
                    thisForm.Opacity -= (index / 100)
                    Thread.Sleep(speed)
                Next

                thisForm.Opacity = 0
            ElseIf goHigher Then
                thisForm.Opacity = 0
                thisForm.Show()

                For index = Incrementation To 100
                    thisForm.Opacity += (index / 100)
                    Thread.Sleep(speed)
                Next

                thisForm.Opacity = 1

            End If

        Catch ex As Exception
            LogMessage(ex, "Module1.opacityEffect", LogStyles.Information, "valviRel")
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Puts back, for ctr and every control below it, the Text and the tooltip that tmpResources
    ''' holds for the control's name ("$this" for the form); a text box keeps the text typed in it.
    ''' </summary>
    Public Sub SetText2Control(ByVal ctr As Control)
        Dim tmpText As String
        Try
            Dim resourceName As String = If(TypeOf ctr Is Form, "$this", ctr.Name)
            tmpText = tmpResources.GetString(resourceName & ".Text")
            If tmpText IsNot Nothing AndAlso Not TypeOf ctr Is TextBoxBase Then ctr.Text = tmpText
            tmpText = tmpResources.GetString(resourceName & ".ToolTip")
            If tmpText IsNot Nothing Then ToolTip1.SetToolTip(ctr, tmpText)
            For Each child As Control In ctr.Controls
                SetText2Control(child)
            Next
        Catch ex As Exception
            LogMessage(ex, "Module1.SetText2Control", LogStyles.Information, "valviRel")
        Finally
            tmpText = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Builds a window region that treats pixels of _color as background. In each row the first
    ''' other pixel opens a one-pixel-high rectangle that the next key pixel closes, or else the
    ''' right edge: with width 5 and row K K X K X, the rectangles cover columns 2 and 4.
    ''' </summary>
    Function getRegion(ByVal _img As Bitmap, ByVal _color As Color) As Region
        Dim blnIsStart As Boolean = False
        Dim mainColor As Color
        Dim curRect As Rectangle
        Dim returnRgn As Region

        Dim i, j As Integer
        Try
            ' Built from R, G and B only, the key has full alpha, so only opaque pixels of
            ' that colour match.
            mainColor = Color.FromArgb(_color.R, _color.G, _color.B)
            returnRgn = New Region
            ' A new Region is infinite and must be emptied before rectangles are unioned into
            ' it.
            returnRgn.MakeEmpty()
            curRect = New Rectangle(0, 0, 0, 0)

            For j = 0 To _img.Height - 1
                For i = 0 To _img.Width - 1
                    If Not blnIsStart Then
                        If Not _img.GetPixel(i, j) = mainColor Then
                            blnIsStart = True
                            curRect.X = i
                            curRect.Y = j
                            curRect.Height = 1
                        End If
                    ElseIf _img.GetPixel(i, j) = mainColor Then
                        blnIsStart = False
                        curRect.Width = i - curRect.X
                        returnRgn.Union(curRect)
                    End If
                Next i

                If blnIsStart Then
                    blnIsStart = False
                    curRect.Width = _img.Width - curRect.X
                    returnRgn.Union(curRect)
                End If
            Next

            Return returnRgn
        Catch ex As Exception
            LogMessage(ex, "Module1.getRegion", LogStyles.Information, "valviRel")
            Return Nothing
        Finally
            mainColor = Nothing
            curRect = Nothing

            blnIsStart = False
            i = 0
            j = 0

        End Try

    End Function

    ''' <summary>
    ''' Opens the www_update address with the product name, version and Crypte of the computer
    ''' name as query values; Process.Start hands the URL to the default browser.
    ''' </summary>
    Public Sub checkUpdate()
        Dim a As New Securité
        Try
            Process.Start(curReg.ReadRegKey("www_update") & "?app=" & Application.ProductName & "&Ver=" & Application.ProductVersion & "&Cod=" & a.Crypte(compName))
        Catch ex As Exception
            LogMessage(ex, "Module1.checkUpdate", LogStyles.Information, "valviRel")
        Finally
            a = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Writes to the same LocalMachine key that curReg reads, where isValidLicense looks; with
    ''' no Try here, a failed write, such as one without rights to LocalMachine, reaches the
    ''' caller.
    ''' </summary>
    Public Sub ApplyLicense(ByVal LicenseKey As String)
        Dim tmpMAchineReg As New valviRel.Tools.Globals.Registry(Microsoft.Win32.Registry.LocalMachine, _
            "Software", "ValtaRen", "valviRel GameTimeController")

        tmpMAchineReg.WriteRegKey("License", LicenseKey)
    End Sub

    ''' <summary>
    ''' Checks the stored key, demo when none, against the product name through AppVal; on an
    ''' exception it logs and falls off the end, returning the Boolean default False.
    ''' </summary>
    Public Function isValidLicense() As Boolean
        Try
            Dim k As New AppVal

            If Not k.isLicenseValid(CStr(curReg.ReadRegKey("License", "demo")), Application.ProductName) Then
                Return False
            End If

            Return True

        Catch ex As Exception
            LogMessage(ex, "Module1.isValidLicense", LogStyles.Information, "valviRel")
        End Try

    End Function

    ''' <summary>
    ''' Opens either a mail to the stored Support address or the www_register page, both
    ''' carrying Crypte of the computer name; other FormatType values do nothing.
    ''' </summary>
    Public Sub RequestLicense(ByVal requestBy As FormatType)
        Dim a As New Securité
        Try
            Select Case requestBy
                Case FormatType.Email
                    Process.Start("mailto:" & curReg.ReadRegKey("Support") & _
                    "?Subject=Request License Key " & Application.ProductName & _
                    "&Body=Request License for " & vbCr & " " & a.Crypte(compName))
                Case FormatType.WWW
                    Process.Start(curReg.ReadRegKey("www_register") & "?app=" & Application.ProductName & "&Ver=" & Application.ProductVersion & "&Cod=" & a.Crypte(compName))
            End Select
        Catch ex As Exception
            LogMessage(ex, "Module1.RequestLicense", LogStyles.Information, "valviRel")
        Finally
            a = Nothing
        End Try


    End Sub

    Public Enum FormatType
        Email
        WWW
    End Enum

End Module

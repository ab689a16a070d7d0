' Gathers shared helpers for a Windows Forms program. They register the native library folder that
' matches the process bitness, find or create the per-user data folder, and launch files and URLs
' through the shell. Others format sizes, durations, fonts and distances, cut paths into root,
' directory, name and extension, and tidy combo boxes, context menus and forms. StripPathRoot,
' AppendTrailingSeparator and GetTrailingSegments all use one decoded separator value. Many
' helpers catch their own exceptions and return a neutral value or show a message box instead of
' throwing.
Imports System.IO
Imports System.Runtime.InteropServices

Module AppUtils

    ''' <summary>
    ''' A pointer size of 4 bytes means the process runs as 32-bit, whatever the OS is; nativeFolder
    ''' is chosen from this.
    ''' </summary>
    Public Is32Bit As Boolean = Marshal.SizeOf(GetType(IntPtr)) = 4

    ''' <summary>
    ''' Set once when the module starts. LoadNativeDll joins it to the startup path by plain
    ''' concatenation, so any separator between the two has to come from the decoded value itself.
    ''' </summary>
    Private nativeFolder As String = If(Is32Bit, StringDecoder.Decode(-151215653), StringDecoder.Decode(-151215666))

    ''' <summary>
    ''' This Win32 call adds one directory to the process DLL search path. Each call replaces the
    ''' previous directory, and a null argument restores the default search order.
    ''' </summary>
    <DllImport("kernel32.dll", EntryPoint:="SetDllDirectory", SetLastError:=True)>
    Public Function SetDllDirectory(ByVal lpPathName As String) As Boolean
    End Function

    ''' <summary>
    ''' Must run before the first call into a native library that lives in the bitness-specific
    ''' folder, because the loader only consults the directory when a DLL is loaded. The registered
    ''' path is written to the error log.
    ''' </summary>
    Public Sub LoadNativeDll()
        Try
            Dim strDirectory As String = Application.StartupPath & nativeFolder
            SetDllDirectory(strDirectory)
            AppSettings.ErrorLog.AppendLine(StringDecoder.Decode(-151215660) & strDirectory)
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151215710) & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Stores the install directory combined with a decoded name in AppInfo.ReleaseTag. If
    ''' Path.Combine throws, the tag becomes empty.
    ''' </summary>
    Public Sub SetDataPath()
        Try
            AppInfo.ReleaseTag = Path.Combine(My.Application.Info.DirectoryPath, StringDecoder.Decode(-151215738))
        Catch ex As Exception
            AppInfo.ReleaseTag = String.Empty
        End Try
    End Sub

    ''' <summary>
    ''' Looks for a settings file beside the executable and uses the data folder it names, falling
    ''' back to the roaming ApplicationData folder. Both candidates go through EnsureDirectory, so a
    ''' non-empty result already exists. The result is empty when both attempts fail or an
    ''' unexpected error occurs.
    ''' </summary>
    Public Function ResolveDataFolder() As String
        Try
            Dim tmpString As String = String.Empty

            Dim fInfo As New System.IO.FileInfo(Application.ExecutablePath)
            Dim strFile As String = Path.Combine(fInfo.DirectoryName, StringDecoder.Decode(-151216024))
            If File.Exists(strFile) Then
                Dim dataFolder As String = String.Empty

                Try

                    ' Reads every line. A line qualifies when it is longer than six characters and
                    ' its first five characters, lower-cased, equal the decoded key. The value is
                    ' the text between the first and second equals sign, and a later matching line
                    ' overrides an earlier one.
                    Using sReader As New StreamReader(strFile)
                        Dim tmpLine As String
                        Do
                            tmpLine = sReader.ReadLine

                            If Not tmpLine Is Nothing Then
                                If tmpLine.Length > 6 Then
                                    If tmpLine.Substring(0, 5).ToLower = StringDecoder.Decode(-151216003) Then
                                        dataFolder = tmpLine.Split("="c)(1)
                                    End If
                                End If
                            End If

                        Loop Until tmpLine Is Nothing

                    End Using

                    ' An empty value means no matching key was found, so tmpString stays empty and
                    ' the ApplicationData fallback below is taken.
                    If Not dataFolder = String.Empty Then

                        tmpString = EnsureDirectory(dataFolder)

                        ' EnsureDirectory signals failure with an empty string. The failure is
                        ' reported, and the fallback still runs.
                        If tmpString = String.Empty Then
                            MsgBox(StringDecoder.Decode(-151216055) & dataFolder)
                            AppSettings.ErrorLog.AppendLine(StringDecoder.Decode(-151216055) & dataFolder)
                        End If

                    End If
                Catch ex As Exception
                    MsgBox(StringDecoder.Decode(-151216075) & ex.Message)
                    AppSettings.ErrorLog.AppendLine(StringDecoder.Decode(-151216075) & ex.Message)
                End Try

            End If

            ' Reached when there is no settings file, when the file named no folder, or when that
            ' folder could not be created.
            If tmpString = String.Empty Then
                tmpString = EnsureDirectory(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData))

                If tmpString = String.Empty Then
                    MsgBox(StringDecoder.Decode(-151215891) & Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData))
                End If
            End If
            AppSettings.ErrorLog.AppendLine(StringDecoder.Decode(-151215911) & tmpString)

            Return tmpString
        Catch ex As Exception
            MsgBox(StringDecoder.Decode(-151215959) & ex.Message)

            AppSettings.ErrorLog.AppendLine(StringDecoder.Decode(-151215959) & ex.Message)

            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Appends a fixed decoded subfolder name to parentFolder, creates it if missing, and checks
    ''' again that it exists. Returns the full subfolder path, or empty on any failure. An empty
    ''' parentFolder still yields a relative path, because Path.Combine returns the second part
    ''' alone.
    ''' </summary>
    Public Function EnsureDirectory(ByVal parentFolder As String) As String
        Try
            parentFolder = Path.Combine(parentFolder, StringDecoder.Decode(-151215991))
            If Not Directory.Exists(parentFolder) Then
                Directory.CreateDirectory(parentFolder)
                If Not Directory.Exists(parentFolder) Then
                    Return String.Empty
                End If
            End If

            Return parentFolder

        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' UseShellExecute lets the shell choose the associated program for a document, folder or URL.
    ''' ErrorDialog makes Windows show its own dialog when the item cannot be opened, and other
    ''' exceptions become a message box.
    ''' </summary>
    Public Sub OpenWithShell(ByRef strName As String)
        Try
            Dim startInfo As ProcessStartInfo = New ProcessStartInfo
            startInfo.FileName = strName
            startInfo.UseShellExecute = True
            startInfo.WindowStyle = ProcessWindowStyle.Normal
            startInfo.ErrorDialog = True

            System.Diagnostics.Process.Start(startInfo)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Picks a unit by comparing against powers of 1024 and divides once. For example, 1536 gives
    ''' 1.5 in the kilobyte tier, and 150000000 gives about 143.05 in the megabyte tier, which
    ''' FormatSizeNumber turns into 143. Negative sizes give an empty string, and values under 1024
    ''' are shown unscaled.
    ''' </summary>
    Public Function FormatByteSize(ByVal lng_Size As Double) As String
        Try
            If lng_Size = 0 Then
                Return StringDecoder.Decode(-151214225)
            ElseIf lng_Size < 0 Then
                Return String.Empty
            ElseIf lng_Size < 1024 Then
                Return lng_Size & StringDecoder.Decode(-151214211)
            ElseIf lng_Size < (1024 * 1024) Then
                Return FormatSizeNumber(lng_Size / 1024) & StringDecoder.Decode(-151214264)
            ElseIf lng_Size < (1024 * 1024 * 1024) Then
                Return FormatSizeNumber(lng_Size / (1024 * 1024)) & StringDecoder.Decode(-151214270)
            ElseIf lng_Size < (1024L * 1024 * 1024 * 1024) Then
                Return FormatSizeNumber(lng_Size / (1024 * 1024 * 1024)) & StringDecoder.Decode(-151214244)
            Else
                Return FormatSizeNumber(lng_Size / (1024L * 1024 * 1024 * 1024)) & StringDecoder.Decode(-151214250)
            End If
        Catch ex As Exception
            Return lng_Size.ToString
        End Try
    End Function

    ''' <summary>
    ''' Values of 100 and above become whole numbers through CInt, which rounds halves to even.
    ''' Below 100, one of two decoded format patterns is applied, split at 10.
    ''' </summary>
    Private Function FormatSizeNumber(ByVal dbl_Size As Double) As String
        If dbl_Size >= 100 Then
            Return Format(CInt(dbl_Size))
        ElseIf dbl_Size >= 10 Then
            Return Format(dbl_Size, StringDecoder.Decode(-151214304))
        Else
            Return Format(dbl_Size, StringDecoder.Decode(-151214278))
        End If
    End Function

    ''' <summary>
    ''' Inserts a new non-empty entry at the top. An entry already present stays where it is, and
    ''' Contains compares strings case-sensitively.
    ''' </summary>
    Public Sub AddToComboHistory(ByRef strNewEntry As String, ByRef newCBO As ComboBox)
        Try
            If Not strNewEntry = String.Empty Then
                If Not newCBO.Items.Contains(strNewEntry) Then
                    newCBO.Items.Insert(0, strNewEntry)
                End If
            End If

        Catch ex As Exception

            MsgBox(StringDecoder.Decode(-151214281) & ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Removes the drive or share root, but keeps the root's final character when it equals the
    ''' decoded separator, so the result starts with that separator. A path with no root has a root
    ''' length of zero and is returned whole, as are empty input and input that makes GetPathRoot
    ''' throw.
    ''' </summary>
    Public Function StripPathRoot(ByVal FILEPATH_IGNORE As String) As String
        Try
            If Not FILEPATH_IGNORE = String.Empty Then
                Dim rootPath As String = IO.Path.GetPathRoot(FILEPATH_IGNORE)
                Dim lngPos As Integer = rootPath.Length

                If rootPath.EndsWith(StringDecoder.Decode(-151148849)) Then
                    lngPos -= 1
                End If

                Return FILEPATH_IGNORE.Substring(lngPos)
            End If
        Catch

        End Try

        Return FILEPATH_IGNORE

    End Function

    ''' <summary>
    ''' Splits on the platform separator and returns the next-to-last piece. For "C:\a\b\c.txt" that
    ''' is "b", and for "C:\a\b\" it is also "b". With fewer than two pieces the index becomes -1,
    ''' which throws and returns the input unchanged.
    ''' </summary>
    Public Function GetParentFolderName(ByVal [lib] As String) As String
        Try
            Dim tmp() As String = Split([lib], IO.Path.DirectorySeparatorChar)

            Return tmp(UBound(tmp) - 1)

        Catch

            Return [lib]

        End Try
    End Function

    ''' <summary>
    ''' Starts a fixed decoded program through the shell with the URL as its argument. When blPage
    ''' is set, the URL is first placed into a decoded format pattern. An empty URL is ignored, and
    ''' any start failure shows a warning.
    ''' </summary>
    Public Sub StartProcess(ByVal strUrl As String, ByVal blPage As Boolean)
        Try
            If Not strUrl = String.Empty Then
                Dim startInfo As ProcessStartInfo = New ProcessStartInfo

                startInfo.FileName = StringDecoder.Decode(-151136601)
                startInfo.UseShellExecute = True
                startInfo.WindowStyle = ProcessWindowStyle.Normal
                If blPage Then
                    startInfo.Arguments = String.Format(StringDecoder.Decode(-151214313), strUrl)

                Else
                    startInfo.Arguments = strUrl
                End If
                System.Diagnostics.Process.Start(startInfo)
            End If
        Catch
            MsgBox(StringDecoder.Decode(-151214084), MsgBoxStyle.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Tests the lower-cased extension. With useFilter, it is excluded when buh.Contains accepts
    ''' it, or when it equals one decoded extension and is_Audio is false. With check_exclude_ext,
    ''' it is excluded when bug.Contains accepts it. A name with no extension is tested as an empty
    ''' string, and any error counts as not excluded.
    ''' </summary>
    Public Function IsExcludedFile(ByRef fName As String, ByVal useFilter As Boolean, ByVal check_exclude_ext As Boolean, ByVal is_Audio As Boolean) As Boolean
        Try
            Dim strExt As String = GetExtension(fName).ToLower

            If useFilter Then
                If AppSettings.buh.Contains(strExt) Then
                    Return True
                ElseIf strExt = StringDecoder.Decode(-151214164) And Not is_Audio Then
                    Return True
                End If
            End If

            If check_exclude_ext Then
                If AppSettings.bug.Contains(strExt) Then Return True
            End If

            Return False
        Catch

            Return False
        End Try
    End Function

    ''' <summary>
    ''' Adds the decoded separator only when the last character is not already that separator, so a
    ''' second call adds nothing. IIf returns Object, which is converted back to String on return.
    ''' </summary>
    Public Function AppendTrailingSeparator(ByRef [lib] As String) As String
        Return IIf(Strings.Right([lib], 1) = StringDecoder.Decode(-151148849), [lib], [lib] & StringDecoder.Decode(-151148849))
    End Function

    ''' <summary>
    ''' TotalFreeSpace counts all free space on the drive named by AppSettings.bst, ignoring
    ''' per-user quotas, unlike AvailableFreeSpace. Nothing is caught here, so an invalid drive name
    ''' throws to the caller.
    ''' </summary>
    Public Function GetFreeDiskSpace() As Long
        Dim driv As New DriveInfo(AppSettings.bst)

        Return driv.TotalFreeSpace
    End Function

    ''' <summary>
    ''' ToLocalTime treats the unspecified epoch as UTC, so the subtraction measures from the epoch
    ''' expressed in local time. The seconds are rounded half to even before widening to Decimal.
    ''' </summary>
    Public Function ToUnixTime(ByVal timeToConvert As Date) As Decimal
        Dim RefDate = New DateTime(1970, 1, 1, 0, 0, 0, 0)

        Dim TimeDifference = timeToConvert - RefDate.ToLocalTime

        Return Math.Round(TimeDifference.TotalSeconds, 0)
    End Function

    ''' <summary>
    ''' Adds the seconds to 1970-01-01 with no time-zone step, so the result has DateTimeKind
    ''' Unspecified.
    ''' </summary>
    Public Function FromUnixTime(ByVal secondsUnixTime As Decimal) As DateTime
        Return (New DateTime(1970, 1, 1, 0, 0, 0, 0)).AddSeconds(CDbl(secondsUnixTime))
    End Function

    ''' <summary>
    ''' Keeps everything before the last decoded marker, the same marker GetExtension splits on; the
    ''' length arithmetic reduces to Substring(0, lPos). A marker at index 0, or no marker at all,
    ''' leaves the name unchanged.
    ''' </summary>
    Public Function RemoveExtension(ByVal fname As String) As String
        Try
            If Not fname = String.Empty Then
                Dim lPos As Integer = fname.LastIndexOf(StringDecoder.Decode(-151142606))
                If lPos > 0 Then
                    fname = fname.Substring(0, fname.Length - (fname.Length - lPos))
                End If
            End If
            Return fname
        Catch
            Return fname
        End Try
    End Function

    ''' <summary>
    ''' Removes the last separator and everything after it, so "C:\a\b.txt" becomes "C:\a". A
    ''' separator only at index 0, or none at all, leaves the string unchanged.
    ''' </summary>
    Public Function RemoveLastSegment(ByVal fname As String) As String
        Try
            If Not fname = String.Empty Then
                Dim lPos As Integer = fname.LastIndexOf(IO.Path.DirectorySeparatorChar)
                If lPos > 0 Then
                    fname = fname.Substring(0, fname.Length - (fname.Length - lPos))

                End If
            End If

            Return fname

        Catch
            Return fname
        End Try

    End Function

    ''' <summary>
    ''' Fills both ByRef outputs from one split at the last separator, so "C:\a\b.txt" gives "C:\a"
    ''' and "b.txt". With no separator past index 0, the directory is empty and the name is the
    ''' whole input. Empty input leaves both outputs untouched.
    ''' </summary>
    Public Sub SplitDirectoryAndName(ByVal fname As String, ByRef directoryName As String, ByRef fileName As String)
        Try
            If Not fname = String.Empty Then
                Dim lPos As Integer = fname.LastIndexOf(IO.Path.DirectorySeparatorChar)
                If lPos > 0 Then
                    directoryName = fname.Substring(0, fname.Length - (fname.Length - lPos))
                    fileName = fname.Substring(lPos + 1)
                Else
                    directoryName = String.Empty
                    fileName = fname
                End If
            End If

        Catch

        End Try

    End Sub

    ''' <summary>
    ''' Returns the text after the last decoded marker with its case unchanged. Returns empty when
    ''' there is no marker or the marker is the final character. The second test always holds once
    ''' idx is non-negative.
    ''' </summary>
    Public Function GetExtension(ByVal strName As String) As String
        Try
            If Not strName = String.Empty Then
                Dim idx As Integer = strName.LastIndexOf(StringDecoder.Decode(-151142606))
                If idx < 0 Then Return String.Empty
                If idx < strName.Length Then Return strName.Substring(idx + 1)
            End If
            Return String.Empty
        Catch
            Return strName
        End Try
    End Function

    ''' <summary>
    ''' Returns the last wCount segments of the root-stripped path, each with its leading separator,
    ''' by stepping LastIndexOf backwards once per segment. If the search reaches index 0 or finds
    ''' nothing first, the whole stripped path is returned, so asking for more segments than exist
    ''' is harmless.
    ''' </summary>
    Public Function GetTrailingSegments(ByVal baseString As String, ByVal wCount As Integer) As String
        Try
            If wCount = -1 Then
                Return StripPathRoot(baseString)
            End If

            baseString = StripPathRoot(baseString)

            If baseString = StringDecoder.Decode(-151148849) Then Return baseString


            Dim i As Integer = 0
            Dim lPos As Integer = baseString.Length - 1
            Dim Counts As String = String.Empty
            Dim Tmp As Integer

            Do While i < wCount
                ' Starting the search one character before lPos skips the separator just found,
                ' and also skips a trailing separator at the very end.
                Tmp = baseString.LastIndexOf(StringDecoder.Decode(-151148849), lPos - 1)

                If Tmp <= 0 Then Return baseString

                lPos = Tmp
                i += 1
            Loop

            Counts = baseString.Substring(lPos) & Counts

            Return Counts
        Catch

            Return baseString

        End Try
    End Function

    ''' <summary>
    ''' Replaces the caller's array with a new one that is one element shorter, copied in two parts
    ''' around index. For five elements and index 2, elements 0 and 1 are copied first. Then uBound
    ''' - index = 2 elements, starting at 3, land in slots 2 and 3. An out-of-range index is thrown,
    ''' caught here and shown, leaving arr unchanged.
    ''' </summary>
    Public Sub RemoveArrayItem(Of T)(ByRef arr As T(), ByVal index As Integer)
        Try
            Dim uBound As Integer = arr.GetUpperBound(0)
            Dim lBound As Integer = arr.GetLowerBound(0)
            Dim arrLen As Integer = uBound - lBound

            If index < lBound OrElse index > uBound Then
                Throw New ArgumentOutOfRangeException(String.Format(StringDecoder.Decode(-151214170), lBound, uBound))
            End If

            '  create an array 1 element less than the
            ' input array
            Dim outArr(arrLen - 1) As T

            ' copy the first part of the input array
            Array.Copy(arr, 0, outArr, 0, index)

            ' then copy the second part of the input array
            Array.Copy(arr, index + 1, outArr, index, uBound - index)

            arr = outArr
        Catch
            MsgBox(StringDecoder.Decode(-151214179))
        End Try
    End Sub

    ''' <summary>
    ''' A form counts as visible when its bounds overlap any screen's working area, which excludes
    ''' taskbars, so a form only partly on screen still counts.
    ''' </summary>
    Public Function IsFormOnAnyScreen(ByVal thisForm As Form) As Boolean
        For Each currentScreen As Screen In Screen.AllScreens
            Dim rect As New Rectangle(thisForm.Left, thisForm.Top, thisForm.Width, thisForm.Height)
            If currentScreen.WorkingArea.IntersectsWith(rect) Then
                Return True
            End If
        Next currentScreen

        Return False
    End Function

    ''' <summary>
    ''' Keeps strPos characters from each end around a decoded filler, but only when the text
    ''' exceeds strLen by more than five. CInt rounds halves to even, so strLen 5 keeps 2 per side
    ''' and strLen 7 keeps 4.
    ''' </summary>
    Public Function ShortenMiddle(ByVal strValue As String, ByVal strLen As Integer) As String
        Try
            If strValue.Length > (strLen + 5) Then
                Dim strPos As Integer = CInt(strLen / 2)
                Return strValue.Substring(0, strPos) & StringDecoder.Decode(-151214491) & Right(strValue, strPos)
            Else
                Return strValue
            End If
        Catch
            Return strValue
        End Try
    End Function

    ''' <summary>
    ''' Hides separators at the top, directly after a shown separator, and at the bottom, ignoring
    ''' items whose Available is false. Take separator, A, separator, separator, hidden B,
    ''' separator. The first separator is hidden, the second is shown and remembered, and the third
    ''' and last are hidden as repeats. The remembered one is then hidden at the end, because no
    ''' visible item followed it.
    ''' </summary>
    Public Sub TidySeparators(ByRef currentMenu As ContextMenuStrip)
        Dim i As Integer
        Dim bShouldBeDisabled As Boolean = False
        Dim bIsCurrentlyDisabled As Boolean = True
        Dim iLastDisabled As Integer = -1

        For i = 0 To currentMenu.Items.Count - 1
            If TypeOf currentMenu.Items(i) Is ToolStripSeparator Then
                If bShouldBeDisabled Or bIsCurrentlyDisabled Then
                    currentMenu.Items(i).Available = False
                Else
                    currentMenu.Items(i).Available = True
                    bShouldBeDisabled = True
                    bIsCurrentlyDisabled = False
                    ' Cleared again when a visible item follows; otherwise this separator is the
                    ' last one shown and gets hidden after the loop.
                    iLastDisabled = i
                End If
            Else
                If currentMenu.Items(i).Available Then
                    bShouldBeDisabled = False
                    iLastDisabled = -1
                    bIsCurrentlyDisabled = False
                End If
            End If
        Next i

        If iLastDisabled > -1 Then
            currentMenu.Items(iLastDisabled).Available = False
        End If
    End Sub

    ''' <summary>
    ''' Joins the font name, size and unit with decoded text, then appends style pieces in the fixed
    ''' order bold, italic, strikeout, underline. A null font or any other error returns decoded
    ''' fallback text.
    ''' </summary>
    Public Function DescribeFont(ByVal thisFont As Font) As String
        Try
            Dim fStyle As String = String.Empty

            If thisFont.Bold = True Then
                fStyle &= StringDecoder.Decode(-151214479)
            End If
            If thisFont.Italic = True Then
                fStyle &= StringDecoder.Decode(-151214515)
            End If
            If thisFont.Strikeout = True Then
                fStyle &= StringDecoder.Decode(-151214501)
            End If
            If thisFont.Underline = True Then
                fStyle &= StringDecoder.Decode(-151214550)

            End If

            Return thisFont.Name & StringDecoder.Decode(-151148780) & thisFont.Size & StringDecoder.Decode(-151145867) & thisFont.Unit.ToString & fStyle & StringDecoder.Decode(-151150138)
        Catch

            Return StringDecoder.Decode(-151214531)
        End Try
    End Function

    ''' <summary>
    ''' Runs the same overlap test as IsFormOnAnyScreen, but an exception while reading screens or
    ''' form bounds reports the form as visible.
    ''' </summary>
    Public Function IsFormOnAnyScreenSafe(ByVal thisForm As Form) As Boolean
        Try
            For Each currentScreen As Screen In Screen.AllScreens
                Dim rect As New Rectangle(thisForm.Left, thisForm.Top, thisForm.Width, thisForm.Height)
                If currentScreen.WorkingArea.IntersectsWith(rect) Then
                    Return True
                End If
            Next currentScreen

            Return False
        Catch
            Return True
        End Try
    End Function

    ''' <summary>
    ''' Matches by Name rather than by instance, so any open form with the same name counts,
    ''' including thisForm itself once shown.
    ''' </summary>
    Public Function IsFormAlreadyOpen(ByVal thisForm As Form) As Boolean
        Dim fc As New FormCollection

        fc = Application.OpenForms

        Dim cnt As Integer = 0

        For Each tmpForm As Form In fc
            If tmpForm.Name = thisForm.Name Then
                cnt += 1
            End If
        Next

        Return IIf(cnt > 0, True, False)
    End Function


    ''' <summary>
    ''' Uses the spherical law of cosines for the central angle, converts it to degrees, then to
    ''' statute miles at 60 nautical miles per degree times 1.1515. Unit "K" converts to kilometres
    ''' and "N" to nautical miles; any other character leaves miles.
    ''' </summary>
    Public Function CalculateDistance(ByVal lat1 As Double, ByVal lon1 As Double, ByVal lat2 As Double, ByVal lon2 As Double, ByVal unit As Char) As Double
        Dim theta As Double = lon1 - lon2
        Dim dist As Double = Math.Sin(deg2rad(lat1)) * Math.Sin(deg2rad(lat2)) + Math.Cos(deg2rad(lat1)) * Math.Cos(deg2rad(lat2)) * Math.Cos(deg2rad(theta))
        ' Rounding can push the cosine slightly above 1 for identical points, and Acos of that
        ' would be NaN; clamping makes the same point give 0.
        dist = Math.Acos(Math.Min(dist, 1.0))
        dist = rad2deg(dist)
        dist = dist * 60 * 1.1515
        If unit = "K"c Then
            dist = dist * 1.609344
        ElseIf unit = "N"c Then
            dist = dist * 0.8684
        End If
        Return dist
    End Function

    '::  This function converts decimal degrees to radians
    Private Function deg2rad(ByVal deg As Double) As Double
        Return (deg * Math.PI / 180.0)
    End Function

    '::  This function converts radians to decimal degrees
    Private Function rad2deg(ByVal rad As Double) As Double
        Return rad / Math.PI * 180.0
    End Function

    ''' <summary>
    ''' With addSeconds, shows the hour, minute and second components, and prefixes the day count
    ''' only when it is positive. Otherwise shows whole total minutes plus the seconds part, so 1
    ''' hour 5 minutes 7 seconds gives 65 and 7.
    ''' </summary>
    Public Function FormatDuration(ByVal ts As TimeSpan, ByVal addSeconds As Boolean) As String
        Try
            Dim tstring As String

            If addSeconds Then
                tstring = String.Format(StringDecoder.Decode(-151214579), ts.Hours, ts.Minutes, ts.Seconds)

                If ts.Days > 0 Then
                    tstring = ts.Days & StringDecoder.Decode(-151131714) & tstring
                End If
            Else

                tstring = String.Format(StringDecoder.Decode(-151161372), Math.Floor(ts.TotalMinutes), ts.Seconds)
            End If

            Return tstring
        Catch
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' DBNull becomes an empty string; any other value goes through CStr, which throws for types it
    ''' cannot convert.
    ''' </summary>
    Public Function ConvertDbNullToString(ByVal dbValue As Object) As String
        If IsDBNull(dbValue) Then
            Return String.Empty
        Else
            Return CStr(dbValue)
        End If
    End Function

    ''' <summary>
    ''' DBNull becomes 0; any other value goes through CInt, which rounds halves to even and throws
    ''' on overflow or non-numeric text.
    ''' </summary>
    Public Function ConvertDbNullToInt(ByVal dbValue As Object) As Integer
        If IsDBNull(dbValue) Then
            Return 0
        Else
            Return CInt(dbValue)
        End If
    End Function

    ''' <summary>
    ''' Only ever widens the drop-down, because it starts from the current DropDownWidth. Each
    ''' item's measured width gets 8 pixels of padding, plus the scroll bar width when the item
    ''' count exceeds MaxDropDownItems. Any error leaves the width unchanged.
    ''' </summary>
    Public Sub AutoSizeDropDownWidth(ByRef cbo As ComboBox)
        Try
            ' Get the width of the control...
            Dim newWidth As Integer = cbo.DropDownWidth

            ' Create reusable Graphics & Font object...
            Using g As Graphics = cbo.CreateGraphics()
                Dim cboFont As Font = cbo.Font

                ' Determine if the drop down is
                ' visible, and if yes, set the
                ' vertical scrollbar width...
                Dim vertScrollBarWidth As Integer =
                   If(cbo.Items.Count > cbo.MaxDropDownItems, SystemInformation.VerticalScrollBarWidth, 0)

                ' For each item in the list...
                For Each item As String In cbo.Items
                    ' Get the pixel width for the text
                    ' rendered using the specified font...
                    Dim newWidthCandidate As Integer =
                       CInt(g.MeasureString(item, cboFont).Width) +
                       vertScrollBarWidth + 8

                    ' Is the candidate greater?
                    If newWidth < newWidthCandidate Then
                        ' Yes it is, set it as the new one...
                        newWidth = newWidthCandidate
                    End If
                Next
            End Using

            ' Set the DropDownWidth to the new width...
            cbo.DropDownWidth = newWidth
        Catch
        End Try
    End Sub
End Module

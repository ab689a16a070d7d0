' Defines scalar functions that SQLite queries can call by name. The SQLiteFunction attribute on
' each class gives the SQL name, the scalar kind and the argument count. Invoke receives the SQL
' arguments as objects, converts them, and delegates to helpers or regular expressions. Each
' Invoke catches its own exceptions and returns a fallback value instead of raising an error into
' the query. Option Compare Text makes the = string comparisons here ignore case.
Option Compare Text

Imports System.Data.SQLite
Imports System.Text.RegularExpressions

Friend Module SqliteFunctions

    <SQLiteFunction(Name:="FOLDERDEPTH", FuncType:=FunctionType.Scalar, Arguments:=2)>
    Public NotInheritable Class FolderDepthFunction
        Inherits SQLiteFunction

        ''' <summary>
        ''' Returns the lowercased trailing segments of the path in the first argument, taking the
        ''' count from the second. If either conversion or the call fails, the first argument comes
        ''' back unchanged and not lowercased.
        ''' </summary>
        Public Overrides Function Invoke(args() As Object) As Object
            Dim result As Object

            Try
                result = AppUtils.GetTrailingSegments(CStr(args(0)), CInt(args(1))).ToLower()
            Catch
                result = args(0)
            End Try

            Return result
        End Function

    End Class

    <SQLiteFunction(Name:="FUZZY", FuncType:=FunctionType.Scalar, Arguments:=2)>
    Public NotInheritable Class FuzzyFunction
        Inherits SQLiteFunction

        Public Overrides Function Invoke(args() As Object) As Object
            Dim s1, s2 As String
            Dim result As Object

            Try
                ' A null on either side never matches. Or evaluates both tests, which is harmless
                ' here.
                If args(0) Is DBNull.Value Or args(1) Is DBNull.Value Then
                    result = False
                    Return result
                End If

                s1 = CStr(args(0))
                s2 = CStr(args(1))

                ' Removes everything except ASCII letters and digits, so "Don't Stop!" and "dont
                ' stop" both reduce to "dontstop" under Option Compare Text and match at once.
                ' Other pairs match when StringDistance.ComputeDistance is at most 3.
                s1 = Regex.Replace(s1, "[^a-zA-Z0-9]", String.Empty)
                s2 = Regex.Replace(s2, "[^a-zA-Z0-9]", String.Empty)

                If (s1 = s2) Then
                    result = True
                    Return result
                End If

                result = StringDistance.ComputeDistance(s1, s2) <= 3
            Catch
                result = False
            End Try

            Return result
        End Function

    End Class

    <SQLiteFunction(Name:="FUZZYM", FuncType:=FunctionType.Scalar, Arguments:=2)>
    Public NotInheritable Class FuzzyMatchFunction
        Inherits SQLiteFunction

        Public Overrides Function Invoke(args() As Object) As Object
            Dim s1, s2 As String
            Dim result As Object

            Try
                If args(0) Is DBNull.Value Or args(1) Is DBNull.Value Then
                    result = False
                    Return result
                End If

                s1 = CStr(args(0))
                s2 = CStr(args(1))

                ' Like FUZZY, but underscore, hyphen, apostrophe and comma are kept. So
                ' "rock-n-roll" and "rocknroll" are not equal here and fall through to the
                ' distance test.
                s1 = Regex.Replace(s1, "[^a-zA-Z0-9_\-',]", String.Empty)
                s2 = Regex.Replace(s2, "[^a-zA-Z0-9_\-',]", String.Empty)

                If (s1 = s2) Then
                    result = True
                    Return result
                End If

                result = StringDistance.ComputeDistance(s1, s2) <= 3
            Catch
                result = False
            End Try

            Return result
        End Function

    End Class

    <SQLiteFunction(Name:="GETFILETYPE", FuncType:=FunctionType.Scalar, Arguments:=1)>
    Public NotInheritable Class GetFileTypeFunction
        Inherits SQLiteFunction

        Public Overrides Function Invoke(args() As Object) As Object
            Dim s As String
            Dim result As Object

            Try
                ' The value is passed to NativeFileApi.GetShellTypeName. A failure yields an empty
                ' string.
                s = CStr(args(0))
                result = NativeFileApi.GetShellTypeName(s)
            Catch
                result = String.Empty
            End Try

            Return result
        End Function

    End Class

    <SQLiteFunction(Name:="GEONEAR", FuncType:=FunctionType.Scalar, Arguments:=5)>
    Public NotInheritable Class GeoNearFunction
        Inherits SQLiteFunction

        Public Overrides Function Invoke(args() As Object) As Object
            Dim result As Object

            Try
                ' The first four arguments go to AppUtils.CalculateDistance with "K"c. The result
                ' is True when that distance is below the fifth argument. A null or non-numeric
                ' argument gives False.
                result = AppUtils.CalculateDistance(CDbl(args(0)), CDbl(args(1)), CDbl(args(2)), CDbl(args(3)), "K"c) < CDbl(args(4))
            Catch
                result = False
            End Try

            Return result
        End Function

    End Class

    <SQLiteFunction(Name:="ISRAW", FuncType:=FunctionType.Scalar, Arguments:=1)>
    Public NotInheritable Class IsRawFunction
        Inherits SQLiteFunction

        Public Overrides Function Invoke(args() As Object) As Object
            Dim s As String
            Dim result As Object

            Try
                s = CStr(args(0))
                ' Calls AppUtils.IsExcludedFile with the flags False, True, False. A failure
                ' returns an empty string, not a Boolean.
                result = AppUtils.IsExcludedFile(s, False, True, False)
            Catch
                result = String.Empty
            End Try

            Return result
        End Function

    End Class

    <SQLiteFunction(Name:="REGEXP", FuncType:=FunctionType.Scalar, Arguments:=2)>
    Public NotInheritable Class RegexpFunction
        Inherits SQLiteFunction

        Public Overrides Function Invoke(args() As Object) As Object
            Dim result As Object

            Try
                ' SQLite turns "X REGEXP Y" into REGEXP(Y, X), so args(0) is the pattern and
                ' args(1) the text. Convert.ToString turns a null into an empty string, and an
                ' invalid pattern gives False.
                result = Regex.IsMatch(Convert.ToString(args(1)), Convert.ToString(args(0)))
            Catch
                result = False
            End Try

            Return result
        End Function

    End Class

End Module

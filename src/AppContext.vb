''' <summary>
''' The program's My under the names its code uses: Forms, Current, GetInstance, GetCurrent and dzt
''' are My.Forms; GetApplication and dzr are My.Application. Inside the project this hides
''' System.AppContext.
''' </summary>
Module AppContext

    Public Function Forms() As My.MyProject.MyForms
        Return My.Forms
    End Function

    Public Function Current() As My.MyProject.MyForms
        Return My.Forms
    End Function

    Public Function GetInstance() As My.MyProject.MyForms
        Return My.Forms
    End Function

    Public Function GetCurrent() As My.MyProject.MyForms
        Return My.Forms
    End Function

    Public Function dzt() As My.MyProject.MyForms
        Return My.Forms
    End Function

    Public Function GetApplication() As My.MyApplication
        Return My.Application
    End Function

    Public Function dzr() As My.MyApplication
        Return My.Application
    End Function

End Module

Namespace My

    Partial Module MyProject

        ''' <summary>
        ''' Other names the code uses for the default form instances.
        ''' </summary>
        Partial Friend NotInheritable Class MyForms

            Function GetMainForm() As MainForm
                Return MainForm
            End Function

            Function dzx() As MainForm
                Return MainForm
            End Function

            Function frmMain() As MainForm
                Return MainForm
            End Function

            Function LanguageForm() As SelectionDialog
                Return SelectionDialog
            End Function

            Function ResultsForm() As ResultsWindow
                Return ResultsWindow
            End Function

        End Class

    End Module

End Namespace

' The program's My.Forms, reached under the names AppContainer and AppServices.
Friend Module AppContainer
    Friend Function GetForms() As My.MyProject.MyForms
        Return My.Forms
    End Function
End Module

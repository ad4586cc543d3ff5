Partial Public Class frmPreview

    ''' <summary>
    ''' Main sizes and reparents this form into the preview box through SetForm.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

End Class

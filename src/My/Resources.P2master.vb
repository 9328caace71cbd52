Namespace My.Resources

    ''' <summary>The font that frmPurchaseData_filter's designer sets on its controls.</summary>
    Friend NotInheritable Class Resource
        Friend Shared ReadOnly Property strSysF() As String
            Get
                Return "Tahoma"
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The font and the button image paths (under the program folder) of frmStockInOutDetail_filter:
    ''' save, leave, and the buttons that open a picker window.
    ''' </summary>
    Friend NotInheritable Class StringResource
        Friend Shared ReadOnly Property 字型_Font() As String
            Get
                Return "Tahoma"
            End Get
        End Property
        Friend Shared ReadOnly Property 檔名_保存件() As String
            Get
                Return "\Images\save.png"
            End Get
        End Property
        Friend Shared ReadOnly Property 檔名_離開件() As String
            Get
                Return "\Images\cancel.png"
            End Get
        End Property
        Friend Shared ReadOnly Property 檔名_開窗件() As String
            Get
                Return "\Images\search.png"
            End Get
        End Property
    End Class

End Namespace

Namespace My.Resources

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property ChildDeleteException() As String
            Get
                Return ResourceManager.GetString("ChildDeleteException", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CreateNotSupportedException() As String
            Get
                Return ResourceManager.GetString("CreateNotSupportedException", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeleteNotSupportedException() As String
            Get
                Return ResourceManager.GetString("DeleteNotSupportedException", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DuplicateKeyException() As String
            Get
                Return ResourceManager.GetString("DuplicateKeyException", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EditLevelMismatchException() As String
            Get
                Return ResourceManager.GetString("EditLevelMismatchException", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ExecuteNotSupportedException() As String
            Get
                Return ResourceManager.GetString("ExecuteNotSupportedException", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FetchNotSupportedException() As String
            Get
                Return ResourceManager.GetString("FetchNotSupportedException", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GetIdValueCannotBeNullException() As String
            Get
                Return ResourceManager.GetString("GetIdValueCannotBeNullException", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InsertNotSupportedException() As String
            Get
                Return ResourceManager.GetString("InsertNotSupportedException", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidProfitMarginMessage() As String
            Get
                Return ResourceManager.GetString("InvalidProfitMarginMessage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidRuleMethodException() As String
            Get
                Return ResourceManager.GetString("InvalidRuleMethodException", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ItemNotInCollectionException() As String
            Get
                Return ResourceManager.GetString("ItemNotInCollectionException", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MaxValueRule() As String
            Get
                Return ResourceManager.GetString("MaxValueRule", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MinValueRule() As String
            Get
                Return ResourceManager.GetString("MinValueRule", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NoApplyEditChildException() As String
            Get
                Return ResourceManager.GetString("NoApplyEditChildException", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NoBeginEditChildException() As String
            Get
                Return ResourceManager.GetString("NoBeginEditChildException", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NoCancelEditChildException() As String
            Get
                Return ResourceManager.GetString("NoCancelEditChildException", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NoDeleteRootException() As String
            Get
                Return ResourceManager.GetString("NoDeleteRootException", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NullKeyException() As String
            Get
                Return ResourceManager.GetString("NullKeyException", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RulePath() As String
            Get
                Return ResourceManager.GetString("RulePath", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StringMaxLengthRule() As String
            Get
                Return ResourceManager.GetString("StringMaxLengthRule", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StringRequiredRule() As String
            Get
                Return ResourceManager.GetString("StringRequiredRule", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UpdateNotSupportedException() As String
            Get
                Return ResourceManager.GetString("UpdateNotSupportedException", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ValidationRuleException() As String
            Get
                Return ResourceManager.GetString("ValidationRuleException", resourceCulture)
            End Get
        End Property

    End Module

End Namespace

Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    'Written by hand in the shape of the VbMyResourcesResXFileCodeGenerator output for Resources.resx.
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Lorvimex.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        ''' <summary>De groep bevat advertenties. Weet u zeker dat u de geselecteerde groepen wilt verwijderen?</summary>
        Friend ReadOnly Property DeleteGroupWarning() As String
            Get
                Return ResourceManager.GetString("DeleteGroupWarning", resourceCulture)
            End Get
        End Property

        ''' <summary>Groepen importeren</summary>
        Friend ReadOnly Property Group_Update_Question() As String
            Get
                Return ResourceManager.GetString("Group_Update_Question", resourceCulture)
            End Get
        End Property

        ''' <summary>&lt;Meerdere rijen&gt;</summary>
        Friend ReadOnly Property MultipleRows() As String
            Get
                Return ResourceManager.GetString("MultipleRows", resourceCulture)
            End Get
        End Property

        ''' <summary>Nee</summary>
        Friend ReadOnly Property No() As String
            Get
                Return ResourceManager.GetString("No", resourceCulture)
            End Get
        End Property

        ''' <summary>Beveiligen</summary>
        Friend ReadOnly Property ProtectCaption() As String
            Get
                Return ResourceManager.GetString("ProtectCaption", resourceCulture)
            End Get
        End Property

        ''' <summary>(beveiligd)</summary>
        Friend ReadOnly Property ProtectedHint() As String
            Get
                Return ResourceManager.GetString("ProtectedHint", resourceCulture)
            End Get
        End Property

        ''' <summary>Wilt u alle geselecteerde advertenties uit de database verwijderen?</summary>
        Friend ReadOnly Property Template_BtnDelete_Do_you_want_to_delete_all_selected_templates_from_the_database_() As String
            Get
                Return ResourceManager.GetString("Template_BtnDelete_Do_you_want_to_delete_all_selected_templates_from_the_database_", resourceCulture)
            End Get
        End Property

        ''' <summary>Waarschuwing</summary>
        Friend ReadOnly Property Template_BtnDelete_Warning() As String
            Get
                Return ResourceManager.GetString("Template_BtnDelete_Warning", resourceCulture)
            End Get
        End Property

        ''' <summary>Advertenties importeren</summary>
        Friend ReadOnly Property Template_Update_Question() As String
            Get
                Return ResourceManager.GetString("Template_Update_Question", resourceCulture)
            End Get
        End Property

        ''' <summary>Beveiliging opheffen</summary>
        Friend ReadOnly Property UnprotectCaption() As String
            Get
                Return ResourceManager.GetString("UnprotectCaption", resourceCulture)
            End Get
        End Property

        ''' <summary>Groepen, advertenties en accounts die al in de database staan bijwerken?{1}{0}: bestaande bijwerken, {2}: alles als nieuw toevoegen.</summary>
        Friend ReadOnly Property UpdateGroupQuestion() As String
            Get
                Return ResourceManager.GetString("UpdateGroupQuestion", resourceCulture)
            End Get
        End Property

        ''' <summary>Advertenties die al in de database staan bijwerken?{1}{0}: bestaande bijwerken, {2}: alles als nieuw toevoegen.</summary>
        Friend ReadOnly Property UpdateTemplatesQuestion() As String
            Get
                Return ResourceManager.GetString("UpdateTemplatesQuestion", resourceCulture)
            End Get
        End Property

        ''' <summary>Ja</summary>
        Friend ReadOnly Property Yes() As String
            Get
                Return ResourceManager.GetString("Yes", resourceCulture)
            End Get
        End Property
    End Module
End Namespace

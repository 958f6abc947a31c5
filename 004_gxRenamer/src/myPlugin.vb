''' <summary>
''' Diese Klasse dient als Schnittstelle zum Plugin_Manager von gxMusik
''' </summary>
Public Class myPlugin : Implements gallera.[Interface].IPlugin
    ' Plugin-Daten:

    ''' <summary>
    ''' Name des Plugins
    ''' Folgende Namen sind bereits vergeben:
    ''' - Datenbank
    ''' - Datenimporter
    ''' - Tag-Editor
    ''' </summary>
    Const IPlugin_name As String = "Renamer AddIn"
    ''' <summary>Versionsangabe</summary>
    Dim IPlugin_version As String = "5"

    ''' <summary>Copyright</summary>
    Const IPlugin_copyright As String = "Copyright © MelsaRio 2007"

    ''' <summary>Name der Plugin-DLL</summary>
    Dim IPlugin_dll As String = "gxRenamer.dll"

    ' Formulare etc.
    ''' <summary>Namen der Icons, die in der Toolbar angezeigt werden sollen</summary>
    Dim IPlugin_aIcon As String = "renamer.png"
    ''' <summary>Namen der Formulare, die aufgerufen werden sollen</summary>
    Dim IPlugin_aForm As String = "Renamer"

    ''' <summary>Text des Buttons</summary>
    Public ReadOnly Property aButtonText() As String
        Get
            ' Not declared as an IPlugin member, so code holding only the interface cannot read
            ' this text.
            Return IPlugin_aButtonText
        End Get
    End Property
    ''' <summary>Text des Buttons</summary>
    Dim IPlugin_aButtonText As String = "Renamer"

    ''' <summary>Ob beim Schließen nachgefragt werden soll</summary>
    Dim IPlugin_AskOnClose As Boolean = True

    ''' <summary>
    ''' The backing field is private and never reassigned, so this always returns True.
    ''' </summary>
    Public ReadOnly Property AskOnClose() As Boolean Implements gallera.[Interface].IPlugin.AskOnClose
        Get
            Return IPlugin_AskOnClose
        End Get
    End Property


    Public Sub about() Implements gallera.[Interface].IPlugin.about

    End Sub

    ''' <summary>
    ''' Returns only a bare file name, with no path.
    ''' </summary>
    Public ReadOnly Property aIcon() As String Implements gallera.[Interface].IPlugin.aIcon
        Get
            Return IPlugin_aIcon
        End Get
    End Property

    Public ReadOnly Property aForm() As String Implements gallera.[Interface].IPlugin.aForm
        Get
            Return IPlugin_aForm
        End Get
    End Property

    Public ReadOnly Property name() As String Implements gallera.[Interface].IPlugin.name
        Get
            Return IPlugin_name
        End Get
    End Property

    ''' <summary>
    ''' The version is handed out as text; nothing here parses or compares it.
    ''' </summary>
    Public ReadOnly Property version() As String Implements gallera.[Interface].IPlugin.version
        Get
            Return IPlugin_version
        End Get
    End Property

    Public ReadOnly Property copyright() As String Implements gallera.[Interface].IPlugin.copyright
        Get
            Return IPlugin_copyright
        End Get
    End Property

    ''' <summary>
    ''' This is a fixed string, so renaming the built assembly does not change what is reported
    ''' here.
    ''' </summary>
    Public ReadOnly Property dll() As String Implements gallera.[Interface].IPlugin.dll
        Get
            Return IPlugin_dll
        End Get
    End Property
End Class

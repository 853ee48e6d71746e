' Resource module for Icons.resx, written by hand in the shape the resx code generator gives.
' The images the VB forms read as My.Resources.Icons.X; the resx holds blank placeholders.
Option Strict On
Option Explicit On

Namespace My.Resources

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Icons

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("e_grep.Icons", GetType(Icons).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property Arrow_Next() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Arrow_Next", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Arrow_Previous() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Arrow_Previous", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Arrow___Up() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Arrow___Up", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Back() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Back", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Back_Top() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Back_Top", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Bug() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Bug", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Cancel() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Cancel", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Char___Colon() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Char___Colon", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Char___Number() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Char___Number", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Clipboard_Copy() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Clipboard_Copy", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Clock() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Clock", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Document() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Document", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Document_Graph() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Document_Graph", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Document_Spreadsheet() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Document_Spreadsheet", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Document_Text() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Document_Text", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Download() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Download", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Folder() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Folder", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Gears() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Gears", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Info2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Info2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Link() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Link", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Man() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Man", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Ok() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Ok", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Ok2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Ok2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Player_Pause() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Player_Pause", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Player_Play() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Player_Play", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Printer() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Printer", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Refresh() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Refresh", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Save() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Save", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Standby() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Standby", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Time() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Time", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Trash() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Trash", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Upload() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Upload", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Users() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Users", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Wizard() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Wizard", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace

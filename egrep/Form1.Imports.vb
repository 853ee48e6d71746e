Imports e_grep.ClockSystem
Imports egrepLib
Imports System.Threading
Imports Kjs.AppLife.Update.Controller
Imports e_grep.VideoCore
Imports e_grep.IceHockeyStats.CoreLib
Imports e_grep.IceHockeyStats.UICore
Imports e_grep.IceHockeyStats.CoreLib.Localization
Imports IceHockeyStats.CoreLib.Serialization.Json
Imports IceHockeyStats.CoreLib.Serialization
Imports e_grep.IceHockeyStats.CoreLib.UI
Imports e_grep.IceHockeyStats.CoreLib.Code
Imports e_grep.IceHockeyStats.UICore.Code
Imports e_grep.IceHockeyStats.CoreLib.Models
Imports e_grep.IceHockeyStats.CoreLib.Data

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

End Class

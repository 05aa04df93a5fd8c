' The executable's product name, as the program names itself (LanguageLib.AppName): My.Application.Info.ProductName,
' which the main window's title and the message boxes' titles read.
Imports System.Reflection

<Assembly: AssemblyProduct("TorriTix")>

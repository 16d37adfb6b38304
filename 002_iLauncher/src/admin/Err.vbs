MsgBox WScript.Arguments(0), vbExclamation, "InstallLauncher"

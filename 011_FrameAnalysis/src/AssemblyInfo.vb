' The start test's helper reads the main window's grids and answers its dialogs.
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("StartHelper")>

' Main exposes iniOperations' shared members under a sealed class name.
Option Explicit On

Public NotInheritable Class Main
    Inherits iniOperations
End Class

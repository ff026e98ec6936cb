Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports System.Math


Partial Friend Class ScenarioManager

    '   holds parent project's data in arrays until needed to merge with current scenario data

End Class

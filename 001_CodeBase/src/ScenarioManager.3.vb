Partial Friend Class ScenarioManager
    '
    '
    '
    '
    '
End Class

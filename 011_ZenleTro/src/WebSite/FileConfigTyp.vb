Namespace WebSite

    'fichier de config
    Friend Enum FileConfigTyp
        ''' <summary>
        ''' The declaration order sets the values: WebSite is 0 and TeamConfig is 4.
        ''' </summary>
        WebSite
        Garbage
        User
        LinkMap
        TeamConfig 'Configuration d'une équipe utiliser pour le partage d'options et de paramètres
    End Enum


End Namespace

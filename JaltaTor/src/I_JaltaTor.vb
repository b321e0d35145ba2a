''' <summary>
''' Interface I_JaltaTor
'''
''' Comentaris:
''' NOM_INTERFACE:
'''     S'introduiran els metode que implementara la classe DADES
'''
'''   RECORDAR TENIR AQUEST ESQUELET PER LES CLASSES DE DADES A IMPLEMENTAR
''' ESPERO QUE PER LES FUTURES INSERCIONS/ELIMINACIONO/UPDATES/CONSULTE DE VALORS A LA BASE DE DADES
''' AILLEM TOTA LA LOGICA EN LA CAPA DE DADES I DESPRES EN LES FUTURES CLASSES A IMPLEMENTAR EN EL PROGRAMA
''' </summary>
''' <remarks></remarks>
Public Interface I_JaltaTor

    Function Gracia(ByVal MacReg As String) As Object            'GET GRACIA/LLICENCIA D'UN REG EN CONCRET

    Function Get_DataServer() As String
    Function Llicencia_Actualitzar(ByVal codi_aplicacio As String, ByVal llicencia As String, ByVal clau As String, ByVal equip As String, ByVal gracia As String) As Object
    Function Get_Llicencia(ByVal codi_aplicacio As String, ByVal llicencia As String, ByVal clau As String, ByVal equip As String, ByVal gracia As String) As Object
    Function DataServer() As DateTime                            'MOSTRA DATA DEL SERVIDOR
    Function IncrementarIntents() As Integer                     'IncrementarIntents : DONAR INCREMENTAR NUMERO D'INTENTS EN EL REGISTRE

End Interface

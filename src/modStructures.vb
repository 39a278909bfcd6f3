Imports Microsoft.Xna.Framework.Graphics
Module modStructures

    ' General Stuff
    Public Const MAX_PLAYERS As Integer = 10
    Public Const MAX_MAPS As Integer = 100
    ''' <summary>
    ''' Every bound here is an inclusive upper index, so Tile spans 101 × 251 × 251 × 3, about 19
    ''' million TileRec values, allocated when the module initializes.
    ''' </summary>
    Public Const MAX_X As Integer = 250
    Public Const MAX_Y As Integer = 250
    ''' <summary>
    ''' Layer indices run from 0 to 2, one slot more than the named layer constants.
    ''' </summary>
    Public Const MAX_LAYERS As Integer = 2


    ' Layers
    Public Const LAYER_GROUND As Integer = 0
    Public Const LAYER_MASK As Integer = 1


    ' Index
    Public Const MyIndex As Integer = 1


    Public Structure TileRec
        Dim Tileset As Texture2D

        ' Position
        Dim X As Integer
        Dim Y As Integer
    End Structure

    Public Structure MapRec
        ''' <summary>
        ''' Last tile index drawn, not a count; must stay within MAX_X.
        ''' </summary>
        Dim X As Integer
        Dim Y As Integer
    End Structure

    Public Structure PlayerRec
        Dim Sprite As Texture2D
        Dim Map As Integer
    End Structure


    ' Map              
    Public Tile(MAX_MAPS, MAX_X, MAX_Y, MAX_LAYERS) As TileRec
    Public Map(MAX_MAPS) As MapRec

    ''' <summary>
    ''' Eleven slots, 0 through MAX_PLAYERS; MyIndex selects one of them.
    ''' </summary>
    Public P(MAX_PLAYERS) As PlayerRec

End Module

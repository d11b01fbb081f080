''' <summary>The jobs that ProcessWindow carries out.</summary>
Friend Enum Processes
    Split
    Merge
    Extract
    Arrange
    ConvertToTIFF
    ConvertToTIFFbitonal
    MergeToTIFF
    MergeToTIFFbitonal
    ConvertToJPG
    ConvertToGIF
    ConvertToBMP
    ConvertToPNG
End Enum

''' <summary>
''' Stored as a Byte. The members are numbered 0 to 20 in order, so inserting or reordering changes
''' later values.
''' </summary>
Public Enum PictureType As Byte
    OtherPhoto
    FileIcon
    OtherFileIcon
    CoverFrontPhoto
    CoverBackPhoto
    LeafletPage
    MediaPhoto
    LeadArtistPhoto
    ArtistPerformerPhoto
    ConductorPhoto
    BandOrchestraPhoto
    ComposerPhoto
    LyricistPhoto
    RecordingLocation
    PhotoDuringRecording
    PhotoDuringPerformance
    MovieVideoScreenCapture
    ABrightColoredFish
    Illustration
    BandArtistLogotype
    PublisherStudioLogotype
End Enum

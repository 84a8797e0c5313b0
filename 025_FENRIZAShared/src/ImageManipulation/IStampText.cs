using System.Collections.Generic;

namespace FENRIZA.Shared.ImageManipulation
{
    /// <summary>Puts a text stamp (optionally with an image) on a document image, or takes it off again.</summary>
    public interface IStampText
    {
        byte[] Stamp(byte[] image, SortedList<string, string> settings);
        byte[] Stamp(byte[] image, SortedList<string, string> settings, byte[] annotationImage);
        byte[] RemoveStamp(byte[] image, SortedList<string, string> settings, byte[] annotationImage);
    }

    /// <summary>Where an annotation image sits against the annotation text.</summary>
    public enum ImageLocation
    {
        BEFORETEXT,
        AFTERTEXT
    }

    /// <summary>The edge of a page that white space or an annotation is applied to.</summary>
    public enum PageSide
    {
        TOP,
        BOTTOM,
        LEFT,
        RIGHT
    }
}

/*
 * Holds one mug shot thumbnail's bytes, id and sequence number, with IntakeMugShots as its
 * collection.
 */
namespace Benchmark.Core
{
  public class IntakeMugShot : BaseItem<IntakeMugShot>
  {
    public byte[] ImagesThumb { get; set; }

    public int IntakeMugShotID { get; set; }

    public int Sequence { get; set; }
  }
  public class IntakeMugShots : BaseItemCollection<IntakeMugShot>
  {
  }
}

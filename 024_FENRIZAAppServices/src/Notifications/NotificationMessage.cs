/*
 * Serializable envelope holding a name, a source, a creation time and any object as body. The time
 * is taken from the local clock when it is constructed. Binary serialization of the envelope also
 * requires the body to be serializable.
 */
namespace FENRIZA.AppServices.Notifications
{
  using System;

  [Serializable]
  public class NotificationMessage
  {
    private string _name = string.Empty;
    private DateTime _created;
    private object _body;
    private string _source = string.Empty;

    public NotificationMessage()
    {
      // The parameterless form leaves Name and Source as empty strings and Body as null.
      this.Created = DateTime.Now;
    }

    public NotificationMessage(string name, string source, object body)
    {
      this.Name = name;
      this.Created = DateTime.Now;
      this.Body = body;
      this.Source = source;
    }

    public DateTime Created
    {
      get { return _created; }
      set { _created = value; }
    }
    public string Source
    {
      get { return _source; }
      set { _source = value; }
    }

    public string Name
    {
      get { return _name; }
      set { _name = value; }
    }
    public object Body
    {
      get { return _body; }
      set { _body = value; }
    }

  }
}

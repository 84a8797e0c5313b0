using System;

namespace FENRIZA.AppServices.Http
{
    /// <summary>
    /// Post class reserved for submitting envelopes.
    /// </summary>
    
    public class Post
    {
        #region Constructors

        /// <summary>
        /// Constructor method not implemented.
        /// </summary>
        public Post() { throw new Exception("Class Http.Post not implemented."); }

        #endregion
    }
}

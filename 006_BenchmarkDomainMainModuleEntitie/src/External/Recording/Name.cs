/*
 * Holds a name either as first, middle and last parts or, from the full-name constructor, as one
 * string in the last-name slot, together with an individual flag. The getters turn it into a Y/N
 * non-person flag and an unparsed name.
 */
namespace Benchmark.Domain.MainModule.Entities.External.Recording
{
    public class Name
    {
        private string _firstName = string.Empty;
        private string _middleName = string.Empty;
        private string _lastName = string.Empty;
        private bool _individual;

        //parameterized ctor
        public Name(string first, string middle, string last, bool individual)
        {
            // Trim is called on each part, so none may be null; a blank or whitespace part is
            // stored as null, not as empty text.
            if (first.Trim().Length == 0)
                _firstName = null;
            else
                _firstName = first;

            if (middle.Trim().Length == 0)
                _middleName = null;
            else
                _middleName = middle;

            if (last.Trim().Length == 0)
                _lastName = null;
            else
                _lastName = last;

            _individual = individual;
        }

        /// <summary>
        /// First and middle are null here, so only the last-name slot carries data.
        /// </summary>
        public Name(string fullName, bool individual)
        {
            _lastName = fullName;
            _firstName = null;
            _middleName = null;
            _individual = individual;
        }

        //public properties
        public string FirstName
        {
            get
            {
                return this._firstName;
            }
        }
        public string LastName
        {
            get
            {
                return this._lastName;
            }
        }
        public string MiddleName
        {
            get
            {
                return this._middleName;
            }
        }
        /// <summary>
        /// Inverse of the flag: "N" for an individual, "Y" otherwise.
        /// </summary>
        public string NonPersonEntityIndicator
        {
            get
            {
                string retVal = string.Empty;
                if (_individual)
                    retVal = "N";
                else
                    retVal = "Y";

                return retVal;
            }
        }
        public string UnparsedName
        {
            get
            {
                string retVal = string.Empty;
                // For Smith, John, Q this gives "Smith, John Q", and without a middle name "Smith,
                // John"; a null first name leaves "Smith," after trimming. Non-individuals return
                // the stored full name.
                if (_individual)
                {
                    if (this._middleName == null || this._middleName.Trim().Length == 0)
                        retVal = string.Format("{0}, {1}", _lastName, _firstName).Trim();//no middlename
                    else
                        retVal = string.Format("{0}, {1} {2}", _lastName, _firstName, _middleName).Trim();//has middle name
                }
                else//not an individual...(corporation,agency,etc.)
                    retVal = _lastName;//will only have a "lastname" property

                return retVal;
            }
        }
    }
}

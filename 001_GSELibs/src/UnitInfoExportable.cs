/*
 * Maps a unit record to and from JSON with Json.NET, using short keys ("q", "o", "u", "x" outside;
 * "q", "r" in the nested base data). Any key that matches no declared property is kept in the
 * Others dictionaries, so it survives a read-then-write round trip. The unit's full name is built
 * from the nested base data's name fragments.
 */
using System.Collections.Generic;
using System.Diagnostics;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;

namespace GSE.Libs
{
    #region 自设属性类
    /// <summary>
    /// 单位信息
    /// </summary>
    public class UnitInfoExportable
    {
        /// <summary>
        /// All fields start null, so GetUnitName needs UnitBaseProperty set or deserialized first.
        /// </summary>
        public UnitInfoExportable() { }

        #region 自设的属性
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        UnitBasePropertyData _UnitBaseProperty;
        [JsonProperty("q")]
        public UnitBasePropertyData UnitBaseProperty
        {
            get { return this._UnitBaseProperty; }
            set { this._UnitBaseProperty = value; }
        }

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        string _UnitUUID;
        [JsonProperty("o")]
        public string UnitUUID
        {
            get { return this._UnitUUID; }
            set { this._UnitUUID = value; }
        }

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        string _School;
        [JsonProperty("u")]
        public string School
        {
            get { return this._School; }
            set { this._School = value; }
        }

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        RelationShip _UnitRelationShip;
        [JsonProperty("x")]
        public RelationShip UnitRelationShip
        {
            get { return this._UnitRelationShip; }
            set { this._UnitRelationShip = value; }
        }

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        Dictionary<string, JToken> _Others;
        /// <summary>
        /// On read, every key without a matching property lands here; on write, these pairs are
        /// emitted back as top-level keys.
        /// </summary>
        [JsonExtensionData()]
        public Dictionary<string, JToken> Others
        {
            get { return this._Others; }
            set { this._Others = value; }
        }

        /// <summary>
        /// 获得所有姓名碎片组合在一起的单位全名
        /// </summary>
        /// <returns></returns>
        public string GetUnitName()
        {
            // Delegates to the nested data, so it carries that method's fragment-count requirement
            // too.
            return UnitBaseProperty.GetUnitName();
        }
        #endregion
    }

    public class UnitBasePropertyData
    {
        /// <summary>
        /// With Json.NET's default reuse handling, deserialized "q" items are added to this
        /// pre-created list.
        /// </summary>
        public UnitBasePropertyData() { this.UnitName = new List<string>(); }

        #region 自设的属性
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        List<string> _UnitName;
        /// <summary>
        /// This "q" sits inside the nested object, so it does not clash with the outer "q".
        /// </summary>
        [JsonProperty("q")]
        public List<string> UnitName
        {
            get { return this._UnitName; }
            set { this._UnitName = value; }
        }

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        int _Gender;
        [JsonProperty("r")]
        public int Gender
        {
            get { return this._Gender; }
            set { this._Gender = value; }
        }

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        Dictionary<string, JToken> _Others;
        [JsonExtensionData()]
        public Dictionary<string, JToken> Others
        {
            get { return this._Others; }
            set { this._Others = value; }
        }

        /// <summary>
        /// 获得所有姓名碎片组合在一起的单位全名
        /// </summary>
        /// <returns></returns>
        public string GetUnitName()
        {
            // Joins only the first two fragments with no separator, for example ["ab", "cd", "ef"]
            // gives "abcd"; fewer than two fragments makes the index throw.
            return string.Format("{0}{1}", this.UnitName[0], this.UnitName[1]);
        }
        #endregion
    }
    #endregion
}

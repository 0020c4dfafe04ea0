using AutoMapper;

namespace Prirobex.Provider.Mapper
{
    static public class AutoMap
    {
        /// <summary>
        /// Builds a new mapper configuration on every call and keeps it in a local variable.
        /// Concurrent calls therefore each use their own mapper.
        /// </summary>
        static public TDest Mapping<TSource, TDest>(TSource source)
        {
            IMapper mapper = new MapperConfiguration(config =>
            {
                config.CreateMap<TSource, TDest>();
            }).CreateMapper();
            return mapper.Map<TSource, TDest>(source);
        }

    }
}

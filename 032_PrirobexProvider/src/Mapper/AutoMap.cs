using AutoMapper;

namespace Prirobex.Provider.Mapper
{
    static public class AutoMap
    {
        private static IMapper _mapper;
        /// <summary>
        /// Builds a new mapper configuration on every call and keeps it in a static field.
        /// Concurrent calls therefore share and overwrite _mapper.
        /// </summary>
        static public TDest Mapping<TSource, TDest>(TSource Mapper)
        {
            _mapper = new MapperConfiguration(config =>
            {
                config.CreateMap<TSource, TDest>();
            }).CreateMapper();
            return _mapper.Map<TSource, TDest>(Mapper);
        }

    }
}
